' Declares public events on a partial class that derives from the framework's
' SoapHttpClientProtocol; callers subscribe with WithEvents/Handles or AddHandler. Each event has
' its own completed-event delegate type, so a handler must match that delegate's signature. Option
' Strict Off permits late binding and implicit narrowing conversions in this file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Event GetMySupportListJsonCompleted As GetMySupportListJsonCompletedEventHandler
        
        Public Event SetMySupportStatusCompleted As SetMySupportStatusCompletedEventHandler
        
        Public Event GetMyMessageCompleted As GetMyMessageCompletedEventHandler
        
        Public Event GetAppShareMessageCompleted As GetAppShareMessageCompletedEventHandler
        
        Public Event MyPrintSetupsCompleted As MyPrintSetupsCompletedEventHandler
        
        ''' <summary>
        ''' These two events are separate members with separate delegate types, so subscribing to
        ''' one gives no notification from the other.
        ''' </summary>
        Public Event logSManSetCompleted As logSManSetCompletedEventHandler
        
        Public Event logSManGetCompleted As logSManGetCompletedEventHandler
        
        Public Event loginSalesManCompleted As loginSalesManCompletedEventHandler
        
        Public Event loginCustomerCompleted As loginCustomerCompletedEventHandler
        
        Public Event loginCustomer_OnlyLedgerCompleted As loginCustomer_OnlyLedgerCompletedEventHandler
        
        Public Event GetLedgersOrderCompleted As GetLedgersOrderCompletedEventHandler
        
        Public Event GetItemsOrderCompleted As GetItemsOrderCompletedEventHandler
        
        Public Event GetItemsBatchCompleted As GetItemsBatchCompletedEventHandler
        
        Public Event GetItems_RateCompleted As GetItems_RateCompletedEventHandler
        
        Public Event UpdateMainFileCompleted As UpdateMainFileCompletedEventHandler
        
        Public Event Get_MasterOrdersCompleted As Get_MasterOrdersCompletedEventHandler
        
        ''' <summary>
        ''' Get_MasterOrders_JsonCompleted is a separate member from Get_MasterOrdersCompleted, so a
        ''' handler attached to one does not receive the other.
        ''' </summary>
        Public Event Get_MasterOrders_JsonCompleted As Get_MasterOrders_JsonCompletedEventHandler
        
        Public Event Get_SecondryOrders_JsonCompleted As Get_SecondryOrders_JsonCompletedEventHandler
        
        Public Event Get_ToolCalc_JsonCompleted As Get_ToolCalc_JsonCompletedEventHandler
        
        Public Event GetCategoryWithItemsCompleted As GetCategoryWithItemsCompletedEventHandler
        
        Public Event GetCategoryWithItems_JsonCompleted As GetCategoryWithItems_JsonCompletedEventHandler
        
        ''' <summary>
        ''' Events declared in this partial part belong to the whole class, so RaiseEvent for them
        ''' can appear in any other part of appLoginSer1.
        ''' </summary>
        Public Event GetCategory_WavesCompleted As GetCategory_WavesCompletedEventHandler
    End Class
    
End Namespace
