' Declares the completion events that callers can subscribe to on the appLoginSer1 SOAP client,
' which gets its HTTP and SOAP request handling from SoapHttpClientProtocol. Because the class is
' Partial, these declarations join, at compile time, every other Partial appLoginSer1 block in
' myWebService. Callers attach handlers with AddHandler or WithEvents, and each handler's
' signature must match the delegate type named on its event. Option Strict Off allows late binding
' and implicit narrowing conversions in this file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Raising an event that has no handler attached does nothing, so a caller that never
        ''' subscribes gets no completion notification.
        ''' </summary>
        Public Event UpdateMainFile_ChallanJsonCompleted As UpdateMainFile_ChallanJsonCompletedEventHandler
        
        ''' <summary>
        ''' Plain and Json variants, such as PrintInventoryVoucher and PrintInventoryVoucherJson,
        ''' are separate events, so a handler attached to one is not called for the other.
        ''' </summary>
        Public Event PrintInventoryVoucherCompleted As PrintInventoryVoucherCompletedEventHandler
        
        Public Event PrintInventoryVoucherJsonCompleted As PrintInventoryVoucherJsonCompletedEventHandler
        
        Public Event PrintSingleLedgerCompleted As PrintSingleLedgerCompletedEventHandler
        
        Public Event PrintOutStandingCompleted As PrintOutStandingCompletedEventHandler
        
        Public Event Update_LedgerBalanceMethodCompleted As Update_LedgerBalanceMethodCompletedEventHandler
        
        Public Event Update_AcGroupsBalanceMethodCompleted As Update_AcGroupsBalanceMethodCompletedEventHandler
        
        Public Event GetAddOnn_VariFicationCompleted As GetAddOnn_VariFicationCompletedEventHandler
        
        Public Event Get_ServerDetailsCompleted As Get_ServerDetailsCompletedEventHandler
        
        Public Event Get_EwayBillDetailsCompleted As Get_EwayBillDetailsCompletedEventHandler
        
        Public Event Get_GSTRLoginDetailsCompleted As Get_GSTRLoginDetailsCompletedEventHandler
        
        Public Event Get_EInvoiceLoginDetailsCompleted As Get_EInvoiceLoginDetailsCompletedEventHandler
        
        Public Event Get_SearchGSTINCompleted As Get_SearchGSTINCompletedEventHandler
        
        Public Event Get_DateTimeCurrentCompleted As Get_DateTimeCurrentCompletedEventHandler
        
        Public Event Set_ApiConsumeEWBCompleted As Set_ApiConsumeEWBCompletedEventHandler
        
        Public Event Set_ApiConsumeEInvoiceCompleted As Set_ApiConsumeEInvoiceCompletedEventHandler
        
        Public Event Get_ApiUserBalanceCompleted As Get_ApiUserBalanceCompletedEventHandler
        
        Public Event loginCompleted As loginCompletedEventHandler
        
        Public Event LoginJsonCompleted As LoginJsonCompletedEventHandler
        
        Public Event loginListCompleted As loginListCompletedEventHandler
        
        Public Event LoginListJsonCompleted As LoginListJsonCompletedEventHandler
        
    End Class
    
End Namespace
