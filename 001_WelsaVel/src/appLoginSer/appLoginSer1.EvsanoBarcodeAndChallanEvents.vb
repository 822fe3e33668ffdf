' Declares nineteen public events on a partial class that inherits the SOAP HTTP client protocol.
' Each event is typed by its own completion delegate, so callers choose which operations to listen
' for. Because the class is partial, these events join the rest of the class's members in a single
' type.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer

    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' A handler must match this event's delegate signature exactly. Subscribers attach with
        ''' AddHandler, or with Handles when the client is declared WithEvents.
        ''' </summary>
        Public Event UpdateEVSANO_ItemListForBarcodesCompleted As UpdateEVSANO_ItemListForBarcodesCompletedEventHandler

        Public Event GetInvoiceDetailsFrom_EVSANOCompleted As GetInvoiceDetailsFrom_EVSANOCompletedEventHandler

        Public Event UpdateEVSANO_BarcodesToItemListCompleted As UpdateEVSANO_BarcodesToItemListCompletedEventHandler

        Public Event CreateCompanyCompleted As CreateCompanyCompletedEventHandler

        Public Event UpdateException_JsonCompleted As UpdateException_JsonCompletedEventHandler

        Public Event UpdateStatusOfInvoiceCompleted As UpdateStatusOfInvoiceCompletedEventHandler

        Public Event GetStatusOfInvoiceCompleted As GetStatusOfInvoiceCompletedEventHandler

        Public Event Get_MasterOrders_ChallanCompleted As Get_MasterOrders_ChallanCompletedEventHandler

        Public Event Get_SecondryOrders_ChallanCompleted As Get_SecondryOrders_ChallanCompletedEventHandler

        Public Event Update_Challan_To_BillCompleted As Update_Challan_To_BillCompletedEventHandler

        ''' <summary>
        ''' The plain and _json forms are separate events, so a handler attached to one never
        ''' receives the other's notifications.
        ''' </summary>
        Public Event Update_Challan_To_Bill_jsonCompleted As Update_Challan_To_Bill_jsonCompletedEventHandler

        Public Event GetLedgers_WithStatusCompleted As GetLedgers_WithStatusCompletedEventHandler

        Public Event GetTables_JsonCompleted As GetTables_JsonCompletedEventHandler

        Public Event UpdateMainFile_AccountingVoucherCompleted As UpdateMainFile_AccountingVoucherCompletedEventHandler

        ''' <summary>
        ''' Like the challan pair above, this event is independent of the non-json voucher event.
        ''' </summary>
        Public Event UpdateMainFile_AccountingVoucher_jsonCompleted As UpdateMainFile_AccountingVoucher_jsonCompletedEventHandler

        Public Event Check_InvoiceNoCompleted As Check_InvoiceNoCompletedEventHandler

        Public Event Update_NewCustomerfromAppCompleted As Update_NewCustomerfromAppCompletedEventHandler

        Public Event Insert_NewBusinessfromAppCompleted As Insert_NewBusinessfromAppCompletedEventHandler

        Public Event Get_WeldaLioCustomerInfoCompleted As Get_WeldaLioCustomerInfoCompletedEventHandler

    End Class

End Namespace
