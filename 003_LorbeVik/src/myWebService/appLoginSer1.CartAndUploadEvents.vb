' Declares, on a SOAP client proxy, the completion events for its service operations: favorites,
' retailer and supplier carts, deletions, agent order lists, device id reset, uploads and query
' execution. Each event has its own delegate type, which fixes the arguments its handlers receive.
' Option Strict Off permits implicit narrowing conversions and late binding throughout the class.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The favorite operations come as a set and get pair, both named for a JSON form.
        ''' </summary>
        Public Event Set_Favorite_Solrilor_JsonCompleted As Set_Favorite_Solrilor_JsonCompletedEventHandler
        
        Public Event Get_Favorite_Solrilor_JsonCompleted As Get_Favorite_Solrilor_JsonCompletedEventHandler
        
        Public Event set_cartCompleted As set_cartCompletedEventHandler
        
        Public Event get_cartCompleted As get_cartCompletedEventHandler
        
        ''' <summary>
        ''' Cart events are split by role (retailer or supplier) and by stage (draft or final), so a
        ''' handler must subscribe to the exact event for the call it starts.
        ''' </summary>
        Public Event get_cart_finalCompleted As get_cart_finalCompletedEventHandler
        
        Public Event get_cart_supplierCompleted As get_cart_supplierCompletedEventHandler
        
        Public Event get_cart_supplier_finalCompleted As get_cart_supplier_finalCompletedEventHandler
        
        Public Event set_cart_final_retailerCompleted As set_cart_final_retailerCompletedEventHandler
        
        Public Event set_cart_final_supplierCompleted As set_cart_final_supplierCompletedEventHandler
        
        Public Event delete_favorite_retailerCompleted As delete_favorite_retailerCompletedEventHandler
        
        Public Event delete_cart_retailerCompleted As delete_cart_retailerCompletedEventHandler
        
        Public Event delete_cart_supplierCompleted As delete_cart_supplierCompletedEventHandler
        
        Public Event get_orderlist_agentCompleted As get_orderlist_agentCompletedEventHandler
        
        Public Event set_cart_final_retailer_DownloadedCompleted As set_cart_final_retailer_DownloadedCompletedEventHandler
        
        Public Event deviceid_setblankCompleted As deviceid_setblankCompletedEventHandler
        
        Public Event UploadDataToServerCompleted As UploadDataToServerCompletedEventHandler
        
        ''' <summary>
        ''' The two query-execution events cover both directions: upload to the server and get from
        ''' the server.
        ''' </summary>
        Public Event UploadDataToServer_QueryExecutionCompleted As UploadDataToServer_QueryExecutionCompletedEventHandler
        
        Public Event getDataFromServer_QueryExecutionCompleted As getDataFromServer_QueryExecutionCompletedEventHandler
        
        ''' <summary>
        ''' Items, batches and inventory entries each get a separate insert event and handler type.
        ''' </summary>
        Public Event UploadData_ItemInsertCompleted As UploadData_ItemInsertCompletedEventHandler
        
        Public Event UploadData_BatchInsertCompleted As UploadData_BatchInsertCompletedEventHandler
        
        Public Event UploadData_InventoryEntryInsertCompleted As UploadData_InventoryEntryInsertCompletedEventHandler
        
    End Class
    
End Namespace
