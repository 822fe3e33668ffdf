' Extends the SOAP HTTP client proxy class with public events for kitchen display, vehicle, item
' size, item and ledger profile, parcha, RD and discount report operations. Each event has its own
' delegate type, so a subscriber attaches separately to each operation it cares about. Option
' Strict Off lets this file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A Visual Basic event can only be raised with RaiseEvent from inside this class, while
        ''' outside code can only add or remove handlers, through AddHandler or a WithEvents field.
        ''' </summary>
        Public Event GetKitchensPendingListJsonCompleted As GetKitchensPendingListJsonCompletedEventHandler
        
        Public Event SetKitchensJson_StatusOfPendingCompleted As SetKitchensJson_StatusOfPendingCompletedEventHandler
        
        Public Event UnSetKitchensFromKitchenDisplayCompleted As UnSetKitchensFromKitchenDisplayCompletedEventHandler
        
        Public Event GetVehicleDetailsCompleted As GetVehicleDetailsCompletedEventHandler
        
        Public Event GetItemsSizeCompleted As GetItemsSizeCompletedEventHandler
        
        ''' <summary>
        ''' The Json and non-Json variants are distinct events with separate handler lists, so a
        ''' handler added to GetItemsSizeCompleted receives nothing from this one.
        ''' </summary>
        Public Event GetItemsSizeJsonCompleted As GetItemsSizeJsonCompletedEventHandler
        
        Public Event SetItemSizeBarcode_jsonCompleted As SetItemSizeBarcode_jsonCompletedEventHandler
        
        Public Event GetParchaDetailCompleted As GetParchaDetailCompletedEventHandler
        
        Public Event GetItemProfileCompleted As GetItemProfileCompletedEventHandler
        
        Public Event GetItemProfileJsonCompleted As GetItemProfileJsonCompletedEventHandler
        
        Public Event GetLedgerProfileCompleted As GetLedgerProfileCompletedEventHandler
        
        Public Event GetProductsByTokenCompleted As GetProductsByTokenCompletedEventHandler
        
        Public Event GetParchaDetailNewCompleted As GetParchaDetailNewCompletedEventHandler
        
        Public Event GetParchaDetailJsonCompleted As GetParchaDetailJsonCompletedEventHandler
        
        Public Event GetRDreportCompleted As GetRDreportCompletedEventHandler
        
        Public Event GetRDreport_JsonCompleted As GetRDreport_JsonCompletedEventHandler
        
        ''' <summary>
        ''' The five discount report events from here on are independent of each other, so a handler
        ''' must be attached to each variant it should hear from.
        ''' </summary>
        Public Event GetDiscountReportCompleted As GetDiscountReportCompletedEventHandler
        
        Public Event GetDiscountReport_JsonCompleted As GetDiscountReport_JsonCompletedEventHandler
        
        Public Event GetDiscountReport_NewJsonCompleted As GetDiscountReport_NewJsonCompletedEventHandler
        
        Public Event GetDiscountReport_NewJson_GroupWiseCompleted As GetDiscountReport_NewJson_GroupWiseCompletedEventHandler
        
        Public Event GetDiscountReport_OLDCompleted As GetDiscountReport_OLDCompletedEventHandler
        
    End Class
    
End Namespace
