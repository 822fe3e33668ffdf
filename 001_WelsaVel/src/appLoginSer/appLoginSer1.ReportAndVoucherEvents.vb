Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event GetUserCollectionReportCompleted As GetUserCollectionReportCompletedEventHandler
        
        '''<remarks/>
        Public Event getDispatchReportCompleted As getDispatchReportCompletedEventHandler
        
        '''<remarks/>
        Public Event getDispatchReport_JsonCompleted As getDispatchReport_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetBillsNotSaveInInventoryJsonCompleted As GetBillsNotSaveInInventoryJsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetWineStoreLiftingReportCompleted As GetWineStoreLiftingReportCompletedEventHandler
        
        '''<remarks/>
        Public Event GetWineStoreLiftingReport_ManufCompleted As GetWineStoreLiftingReport_ManufCompletedEventHandler
        
        '''<remarks/>
        Public Event GetWineStoreLiftingReport_Manuf_TotalCompleted As GetWineStoreLiftingReport_Manuf_TotalCompletedEventHandler
        
        '''<remarks/>
        Public Event GetItemTransactionCompleted As GetItemTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetItemTransactionBatchCompleted As GetItemTransactionBatchCompletedEventHandler
        
        '''<remarks/>
        Public Event GetReOrderReportCompleted As GetReOrderReportCompletedEventHandler
        
        '''<remarks/>
        Public Event GetItemTransaction_jsonCompleted As GetItemTransaction_jsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetItemTransactionBatch_jsonCompleted As GetItemTransactionBatch_jsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetReceiptsCompleted As GetReceiptsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetEntryBooksCompleted As GetEntryBooksCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPDCCompleted As GetPDCCompletedEventHandler
        
        '''<remarks/>
        Public Event GetInventoryVoucherCompleted As GetInventoryVoucherCompletedEventHandler
        
        '''<remarks/>
        Public Event GetInventoryVoucher_JsonCompleted As GetInventoryVoucher_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAccountingVoucherCompleted As GetAccountingVoucherCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesPurchaseCompleted As GetSalesPurchaseCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesPurchase_JsonCompleted As GetSalesPurchase_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesPurchaseForDayCompleted As GetSalesPurchaseForDayCompletedEventHandler
        
    End Class
    
End Namespace
