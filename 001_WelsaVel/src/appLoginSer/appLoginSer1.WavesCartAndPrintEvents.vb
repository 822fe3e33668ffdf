' Declares the completion events of a SOAP web-service client, one for each remote operation: item
' lists, waves carts and addresses, delivery orders, GST calculation, challan updates, voucher,
' ledger and outstanding printouts, balance updates, and server, e-way bill and GSTR login
' details. Each event has its own delegate type, so a caller attaches handlers with AddHandler or
' through a WithEvents field. Option Strict Off permits late binding and implicit narrowing
' conversions throughout the file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' An event carries no data itself; the delegate type after As fixes what a handler
        ''' receives.
        ''' </summary>
        Public Event GetItemsNewCompleted As GetItemsNewCompletedEventHandler
        
        Public Event SetcartWavesCompleted As SetcartWavesCompletedEventHandler
        
        Public Event GetcartWavesCompleted As GetcartWavesCompletedEventHandler
        
        Public Event SetWavesAddressCompleted As SetWavesAddressCompletedEventHandler
        
        Public Event GetWavesAddressCompleted As GetWavesAddressCompletedEventHandler
        
        Public Event SetWavesAddressDefaultCompleted As SetWavesAddressDefaultCompletedEventHandler
        
        Public Event GetWavesOrdersforDeliveryCompleted As GetWavesOrdersforDeliveryCompletedEventHandler
        
        Public Event GetWavesOrdersforDelivery_DetailsCompleted As GetWavesOrdersforDelivery_DetailsCompletedEventHandler
        
        Public Event GetGstCalculationCompleted As GetGstCalculationCompletedEventHandler
        
        Public Event UpdateMainFile_ChallanCompleted As UpdateMainFile_ChallanCompletedEventHandler
        
        ''' <summary>
        ''' This Json-suffixed event is separate from UpdateMainFile_ChallanCompleted, so a handler
        ''' attached to one is not called for the other.
        ''' </summary>
        Public Event UpdateMainFile_ChallanJsonCompleted As UpdateMainFile_ChallanJsonCompletedEventHandler
        
        Public Event PrintInventoryVoucherCompleted As PrintInventoryVoucherCompletedEventHandler
        
        ''' <summary>
        ''' The same split applies here: voucher printing has a plain event and a Json event, and
        ''' each needs its own subscription.
        ''' </summary>
        Public Event PrintInventoryVoucherJsonCompleted As PrintInventoryVoucherJsonCompletedEventHandler
        
        Public Event PrintSingleLedgerCompleted As PrintSingleLedgerCompletedEventHandler
        
        Public Event PrintOutStandingCompleted As PrintOutStandingCompletedEventHandler
        
        Public Event Update_LedgerBalanceMethodCompleted As Update_LedgerBalanceMethodCompletedEventHandler
        
        Public Event Update_AcGroupsBalanceMethodCompleted As Update_AcGroupsBalanceMethodCompletedEventHandler
        
        Public Event GetAddOnn_VariFicationCompleted As GetAddOnn_VariFicationCompletedEventHandler
        
        Public Event Get_ServerDetailsCompleted As Get_ServerDetailsCompletedEventHandler
        
        Public Event Get_EwayBillDetailsCompleted As Get_EwayBillDetailsCompletedEventHandler
        
        Public Event Get_GSTRLoginDetailsCompleted As Get_GSTRLoginDetailsCompletedEventHandler
        
    End Class
    
End Namespace
