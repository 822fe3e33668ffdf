' Declares the public events of a partial SOAP HTTP client class, one for each named operation,
' each typed by its own handler delegate so subscribers get that event's own argument shape.
' Because the class is partial, these events belong to the same instance as members declared in
' its other parts. Option Strict Off relaxes the whole file to allow late binding and implicit
' narrowing conversions.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Visual Basic lets only this class raise its events with RaiseEvent, so outside code can
        ''' only attach or detach handlers, for example with AddHandler.
        ''' </summary>
        Public Event GetItemsOrderCompleted As GetItemsOrderCompletedEventHandler
        
        Public Event GetItemsBatchCompleted As GetItemsBatchCompletedEventHandler
        
        Public Event GetItems_RateCompleted As GetItems_RateCompletedEventHandler
        
        Public Event UpdateMainFileCompleted As UpdateMainFileCompletedEventHandler
        
        Public Event Get_MasterOrdersCompleted As Get_MasterOrdersCompletedEventHandler
        
        ''' <summary>
        ''' The Json variant is a separate event with its own delegate, so a handler on
        ''' Get_MasterOrdersCompleted is not attached here.
        ''' </summary>
        Public Event Get_MasterOrders_JsonCompleted As Get_MasterOrders_JsonCompletedEventHandler
        
        Public Event Get_SecondryOrders_JsonCompleted As Get_SecondryOrders_JsonCompletedEventHandler
        
        Public Event Get_ToolCalc_JsonCompleted As Get_ToolCalc_JsonCompletedEventHandler
        
        Public Event GetCategoryWithItemsCompleted As GetCategoryWithItemsCompletedEventHandler
        
        Public Event GetCategoryWithItems_JsonCompleted As GetCategoryWithItems_JsonCompletedEventHandler
        
        Public Event GetCategory_WavesCompleted As GetCategory_WavesCompletedEventHandler
        
        Public Event GetItemsNewCompleted As GetItemsNewCompletedEventHandler
        
        Public Event SetcartWavesCompleted As SetcartWavesCompletedEventHandler
        
        Public Event GetcartWavesCompleted As GetcartWavesCompletedEventHandler
        
        Public Event SetWavesAddressCompleted As SetWavesAddressCompletedEventHandler
        
        Public Event GetWavesAddressCompleted As GetWavesAddressCompletedEventHandler
        
        Public Event SetWavesAddressDefaultCompleted As SetWavesAddressDefaultCompletedEventHandler
        
        Public Event GetWavesOrdersforDeliveryCompleted As GetWavesOrdersforDeliveryCompletedEventHandler
        
        Public Event GetWavesOrdersforDelivery_DetailsCompleted As GetWavesOrdersforDelivery_DetailsCompletedEventHandler
        
        Public Event GetGstCalculationCompleted As GetGstCalculationCompletedEventHandler
        
        ''' <summary>
        ''' This is distinct from UpdateMainFileCompleted, so each needs its own subscription.
        ''' </summary>
        Public Event UpdateMainFile_ChallanCompleted As UpdateMainFile_ChallanCompletedEventHandler
        
    End Class
    
End Namespace
