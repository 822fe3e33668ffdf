' Declares the completion events of a SOAP HTTP client proxy, one event for each remote operation,
' each typed by its own handler delegate. Visual Basic allows RaiseEvent only inside the declaring
' class, so only code of this partial class can raise these events. Callers subscribe with
' AddHandler or with WithEvents and Handles. Each event keeps its own list of attached handlers.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService

    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' If an event has no subscribers, raising it does nothing, so a caller that needs a result
        ''' must attach its handler before the event fires.
        ''' </summary>
        Public Event GetPurchaseFrom_WelsaVelCompleted As GetPurchaseFrom_WelsaVelCompletedEventHandler

        Public Event SetAppInvoiceDetailsTo_EVSANOCompleted As SetAppInvoiceDetailsTo_EVSANOCompletedEventHandler

        Public Event SetInvoiceDetailsTo_EVSANOCompleted As SetInvoiceDetailsTo_EVSANOCompletedEventHandler

        Public Event GetPriceListFrom_EVSANOCompleted As GetPriceListFrom_EVSANOCompletedEventHandler

        Public Event GetClosingStockFrom_EVSANOCompleted As GetClosingStockFrom_EVSANOCompletedEventHandler

        Public Event UpdateEVSANO_ItemListForBarcodesCompleted As UpdateEVSANO_ItemListForBarcodesCompletedEventHandler

        Public Event GetInvoiceDetailsFrom_EVSANOCompleted As GetInvoiceDetailsFrom_EVSANOCompletedEventHandler

        Public Event UpdateEVSANO_BarcodesToItemListCompleted As UpdateEVSANO_BarcodesToItemListCompletedEventHandler

        Public Event CreateCompanyCompleted As CreateCompanyCompletedEventHandler

        Public Event UpdateException_JsonCompleted As UpdateException_JsonCompletedEventHandler

        Public Event UpdateStatusOfInvoiceCompleted As UpdateStatusOfInvoiceCompletedEventHandler

        Public Event GetStatusOfInvoiceCompleted As GetStatusOfInvoiceCompletedEventHandler

        Public Event Get_MasterOrders_ChallanCompleted As Get_MasterOrders_ChallanCompletedEventHandler

        Public Event Get_SecondryOrders_ChallanCompleted As Get_SecondryOrders_ChallanCompletedEventHandler

        ''' <summary>
        ''' Update_Challan_To_Bill and its _json variant have separate events, so a handler attached
        ''' to one is never called for the other.
        ''' </summary>
        Public Event Update_Challan_To_BillCompleted As Update_Challan_To_BillCompletedEventHandler

        Public Event Update_Challan_To_Bill_jsonCompleted As Update_Challan_To_Bill_jsonCompletedEventHandler

        Public Event GetLedgers_WithStatusCompleted As GetLedgers_WithStatusCompletedEventHandler

        Public Event GetTables_JsonCompleted As GetTables_JsonCompletedEventHandler

        ''' <summary>
        ''' Handlers run in the order they were added, and removing one with RemoveHandler leaves
        ''' the others attached.
        ''' </summary>
        Public Event UpdateMainFile_AccountingVoucherCompleted As UpdateMainFile_AccountingVoucherCompletedEventHandler

    End Class

End Namespace
