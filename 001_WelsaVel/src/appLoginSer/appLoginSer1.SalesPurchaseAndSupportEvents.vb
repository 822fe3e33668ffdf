Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event GetSalesPurchaseForDay_JsonCompleted As GetSalesPurchaseForDay_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesPurchaseForMonthCompleted As GetSalesPurchaseForMonthCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesPurchaseForMonth_JsonCompleted As GetSalesPurchaseForMonth_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesDiscountedCompleted As GetSalesDiscountedCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesDiscounted_JsonCompleted As GetSalesDiscounted_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesPurchaseSummaryCompleted As GetSalesPurchaseSummaryCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesPurchaseByMeCompleted As GetSalesPurchaseByMeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetInventoryVoucherByMeCompleted As GetInventoryVoucherByMeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSalesPurchase_OnlyLedgerCompleted As GetSalesPurchase_OnlyLedgerCompletedEventHandler
        
        '''<remarks/>
        Public Event GetReceipts_OnlyLedgerCompleted As GetReceipts_OnlyLedgerCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPDC_OnlyLedgerCompleted As GetPDC_OnlyLedgerCompletedEventHandler
        
        '''<remarks/>
        Public Event GetModifyAuthenticationBySuperWiserCompleted As GetModifyAuthenticationBySuperWiserCompletedEventHandler
        
        '''<remarks/>
        Public Event GetOnlineCustomersCompleted As GetOnlineCustomersCompletedEventHandler
        
        '''<remarks/>
        Public Event DesignGraphsCompleted As DesignGraphsCompletedEventHandler
        
        '''<remarks/>
        Public Event getVersionCompleted As getVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCustomers_ArrayCompleted As GetCustomers_ArrayCompletedEventHandler
        
        '''<remarks/>
        Public Event mySupportCompleted As mySupportCompletedEventHandler
        
        '''<remarks/>
        Public Event MySupportJsonCompleted As MySupportJsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMySupportCompleted As GetMySupportCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMySupportJsonCompleted As GetMySupportJsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMySupportListCompleted As GetMySupportListCompletedEventHandler
        
    End Class
    
End Namespace
