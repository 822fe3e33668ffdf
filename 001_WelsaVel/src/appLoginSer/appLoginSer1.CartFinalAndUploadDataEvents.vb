Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event get_cart_supplier_finalCompleted As get_cart_supplier_finalCompletedEventHandler
        
        '''<remarks/>
        Public Event set_cart_final_retailerCompleted As set_cart_final_retailerCompletedEventHandler
        
        '''<remarks/>
        Public Event set_cart_final_supplierCompleted As set_cart_final_supplierCompletedEventHandler
        
        '''<remarks/>
        Public Event delete_favorite_retailerCompleted As delete_favorite_retailerCompletedEventHandler
        
        '''<remarks/>
        Public Event delete_cart_retailerCompleted As delete_cart_retailerCompletedEventHandler
        
        '''<remarks/>
        Public Event delete_cart_supplierCompleted As delete_cart_supplierCompletedEventHandler
        
        '''<remarks/>
        Public Event get_orderlist_agentCompleted As get_orderlist_agentCompletedEventHandler
        
        '''<remarks/>
        Public Event set_cart_final_retailer_DownloadedCompleted As set_cart_final_retailer_DownloadedCompletedEventHandler
        
        '''<remarks/>
        Public Event deviceid_setblankCompleted As deviceid_setblankCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadDataToServerCompleted As UploadDataToServerCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadDataToServer_QueryExecutionCompleted As UploadDataToServer_QueryExecutionCompletedEventHandler
        
        '''<remarks/>
        Public Event getDataFromServer_QueryExecutionCompleted As getDataFromServer_QueryExecutionCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadData_ItemInsertCompleted As UploadData_ItemInsertCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadData_BatchInsertCompleted As UploadData_BatchInsertCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadData_InventoryEntryInsertCompleted As UploadData_InventoryEntryInsertCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadData_AccountsVouchersInsertCompleted As UploadData_AccountsVouchersInsertCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadData_AccountsPendInsertCompleted As UploadData_AccountsPendInsertCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadData_AccountsPendingsInsertCompleted As UploadData_AccountsPendingsInsertCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadImagefileCompleted As UploadImagefileCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadImagefile_AddvertiseCompleted As UploadImagefile_AddvertiseCompletedEventHandler
        
    End Class
    
End Namespace
