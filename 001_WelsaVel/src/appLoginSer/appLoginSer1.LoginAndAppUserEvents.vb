Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event Get_EInvoiceLoginDetailsCompleted As Get_EInvoiceLoginDetailsCompletedEventHandler
        
        '''<remarks/>
        Public Event Get_SearchGSTINCompleted As Get_SearchGSTINCompletedEventHandler
        
        '''<remarks/>
        Public Event Get_DateTimeCurrentCompleted As Get_DateTimeCurrentCompletedEventHandler
        
        '''<remarks/>
        Public Event Set_ApiConsumeEWBCompleted As Set_ApiConsumeEWBCompletedEventHandler
        
        '''<remarks/>
        Public Event Set_ApiConsumeEInvoiceCompleted As Set_ApiConsumeEInvoiceCompletedEventHandler
        
        '''<remarks/>
        Public Event Get_ApiUserBalanceCompleted As Get_ApiUserBalanceCompletedEventHandler
        
        '''<remarks/>
        Public Event loginCompleted As loginCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginJsonCompleted As LoginJsonCompletedEventHandler
        
        '''<remarks/>
        Public Event loginListCompleted As loginListCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginListJsonCompleted As LoginListJsonCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginTokenWiseCompleted As LoginTokenWiseCompletedEventHandler
        
        '''<remarks/>
        Public Event SetLedgerQrJsonCompleted As SetLedgerQrJsonCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateCustomerSalesMan_AppLoginCompleted As CreateCustomerSalesMan_AppLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteCustomerSalesMan_AppLoginCompleted As DeleteCustomerSalesMan_AppLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event GetStatusCustomerSalesMan_AppLoginCompleted As GetStatusCustomerSalesMan_AppLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListStatusCustomerSalesMan_AppLoginCompleted As GetListStatusCustomerSalesMan_AppLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event GetHomeDataCompleted As GetHomeDataCompletedEventHandler
        
        '''<remarks/>
        Public Event GetHomeDataNewCompleted As GetHomeDataNewCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserPowersForEditCompleted As GetUserPowersForEditCompletedEventHandler
        
        '''<remarks/>
        Public Event SetUserSettingsEditedCompleted As SetUserSettingsEditedCompletedEventHandler
        
        '''<remarks/>
        Public Event AppUsersListCompleted As AppUsersListCompletedEventHandler
        
    End Class
    
End Namespace
