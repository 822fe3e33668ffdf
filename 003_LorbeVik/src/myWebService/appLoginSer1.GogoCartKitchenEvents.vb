' Declares public completion events on a SOAP client class that gets its HTTP messaging from
' SoapHttpClientProtocol, so callers can attach a handler for each operation name. Option Strict
' Off permits implicit narrowing conversions and late binding in this file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each event's handler signature comes from its own delegate type, named as the event plus
        ''' EventHandler, so changing an event's arguments means changing that delegate.
        ''' </summary>
        Public Event GetItems_CatWiseJsonCompleted As GetItems_CatWiseJsonCompletedEventHandler
        
        Public Event GetItemsSize_JsonCompleted As GetItemsSize_JsonCompletedEventHandler
        
        Public Event GetCardDetails_EnrollCompleted As GetCardDetails_EnrollCompletedEventHandler
        
        ''' <summary>
        ''' Visual Basic lets RaiseEvent fire these only from inside appLoginSer1, so outside code
        ''' can subscribe to them but cannot raise them.
        ''' </summary>
        Public Event UpdateMainFile_CartNew_JalreDexCompleted As UpdateMainFile_CartNew_JalreDexCompletedEventHandler
        
        Public Event UploadFinalOrder_RenreLixCompleted As UploadFinalOrder_RenreLixCompletedEventHandler
        
        Public Event GetcartfinalgogoCompleted As GetcartfinalgogoCompletedEventHandler
        
        Public Event GetcartfinaldetailgogoCompleted As GetcartfinaldetailgogoCompletedEventHandler
        
        Public Event GetRenreLixOrdersforDeliveryCompleted As GetRenreLixOrdersforDeliveryCompletedEventHandler
        
        Public Event GetRenreLixOrdersforDelivery_DetailsCompleted As GetRenreLixOrdersforDelivery_DetailsCompletedEventHandler
        
        Public Event SetcartgogoCompleted As SetcartgogoCompletedEventHandler
        
        Public Event GetcartgogoCompleted As GetcartgogoCompletedEventHandler
        
        Public Event LskjtWLTS_JalreDexCompleted As LskjtWLTS_JalreDexCompletedEventHandler
        
        Public Event GetKitchensJsonCompleted As GetKitchensJsonCompletedEventHandler
        
        Public Event GetKitchensPendingListJsonCompleted As GetKitchensPendingListJsonCompletedEventHandler
        
        Public Event SetKitchensJson_StatusOfPendingCompleted As SetKitchensJson_StatusOfPendingCompletedEventHandler
        
        Public Event UnSetKitchensFromKitchenDisplayCompleted As UnSetKitchensFromKitchenDisplayCompletedEventHandler
        
        ''' <summary>
        ''' GetItemsSizeCompleted, GetItemsSizeJsonCompleted and GetItemsSize_JsonCompleted are
        ''' three distinct events, so a handler added to one is not called for the others.
        ''' </summary>
        Public Event GetItemsSizeCompleted As GetItemsSizeCompletedEventHandler
        
        Public Event GetItemsSizeJsonCompleted As GetItemsSizeJsonCompletedEventHandler
        
        Public Event SetItemSizeBarcode_jsonCompleted As SetItemSizeBarcode_jsonCompletedEventHandler
        
        Public Event GetParchaDetailCompleted As GetParchaDetailCompletedEventHandler
        
    End Class
    
End Namespace
