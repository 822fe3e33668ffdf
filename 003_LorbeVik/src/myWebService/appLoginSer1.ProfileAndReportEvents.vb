' Declares the completion events of a SOAP HTTP client class that is split across partial files,
' covering item, ledger, product, parcha, discount, collection, dispatch, inventory, lifting,
' transaction and reorder queries. Each event takes its signature from its own delegate type, and
' callers subscribe with AddHandler or WithEvents. Option Strict Off lets this file use late
' binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' In Visual Basic, raising an event that has no attached handler does nothing, so a caller
        ''' that never subscribes gets no notification.
        ''' </summary>
        Public Event GetItemProfileCompleted As GetItemProfileCompletedEventHandler
        
        Public Event GetItemProfileJsonCompleted As GetItemProfileJsonCompletedEventHandler
        
        Public Event GetLedgerProfileCompleted As GetLedgerProfileCompletedEventHandler
        
        Public Event GetProductsByTokenCompleted As GetProductsByTokenCompletedEventHandler
        
        Public Event GetParchaDetailNewCompleted As GetParchaDetailNewCompletedEventHandler
        
        Public Event GetParchaDetailJsonCompleted As GetParchaDetailJsonCompletedEventHandler
        
        Public Event GetRDreportCompleted As GetRDreportCompletedEventHandler
        
        Public Event GetDiscountReportCompleted As GetDiscountReportCompletedEventHandler
        
        ''' <summary>
        ''' Each discount-report variant has its own event, so a handler attached to one variant is
        ''' not invoked when another variant's event is raised.
        ''' </summary>
        Public Event GetDiscountReport_JsonCompleted As GetDiscountReport_JsonCompletedEventHandler
        
        Public Event GetDiscountReport_NewJsonCompleted As GetDiscountReport_NewJsonCompletedEventHandler
        
        Public Event GetDiscountReport_NewJson_GroupWiseCompleted As GetDiscountReport_NewJson_GroupWiseCompletedEventHandler
        
        Public Event GetDiscountReport_OLDCompleted As GetDiscountReport_OLDCompletedEventHandler
        
        Public Event GetUserCollectionReportCompleted As GetUserCollectionReportCompletedEventHandler
        
        ''' <summary>
        ''' Visual Basic identifiers are case-insensitive, so no other member of this class may
        ''' differ from this name only by case.
        ''' </summary>
        Public Event getDispatchReportCompleted As getDispatchReportCompletedEventHandler
        
        Public Event GetBillsNotSaveInInventoryJsonCompleted As GetBillsNotSaveInInventoryJsonCompletedEventHandler
        
        Public Event GetWineStoreLiftingReportCompleted As GetWineStoreLiftingReportCompletedEventHandler
        
        Public Event GetWineStoreLiftingReport_ManufCompleted As GetWineStoreLiftingReport_ManufCompletedEventHandler
        
        Public Event GetWineStoreLiftingReport_Manuf_TotalCompleted As GetWineStoreLiftingReport_Manuf_TotalCompletedEventHandler
        
        Public Event GetItemTransactionCompleted As GetItemTransactionCompletedEventHandler
        
        Public Event GetItemTransactionBatchCompleted As GetItemTransactionBatchCompletedEventHandler
        
        ''' <summary>
        ''' One method can handle several of these events only when their delegate signatures match.
        ''' </summary>
        Public Event GetReOrderReportCompleted As GetReOrderReportCompletedEventHandler
        
    End Class
    
End Namespace
