Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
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
        
        '''<remarks/>
        Public Event GetMySupportListJsonCompleted As GetMySupportListJsonCompletedEventHandler
        
        '''<remarks/>
        Public Event SetMySupportStatusCompleted As SetMySupportStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMyMessageCompleted As GetMyMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAppShareMessageCompleted As GetAppShareMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event MyPrintSetupsCompleted As MyPrintSetupsCompletedEventHandler
        
        '''<remarks/>
        Public Event logSManSetCompleted As logSManSetCompletedEventHandler
        
        '''<remarks/>
        Public Event logSManGetCompleted As logSManGetCompletedEventHandler
        
        '''<remarks/>
        Public Event loginSalesManCompleted As loginSalesManCompletedEventHandler
        
        '''<remarks/>
        Public Event loginCustomerCompleted As loginCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event loginCustomer_OnlyLedgerCompleted As loginCustomer_OnlyLedgerCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLedgersOrderCompleted As GetLedgersOrderCompletedEventHandler
        
    End Class
    
End Namespace
