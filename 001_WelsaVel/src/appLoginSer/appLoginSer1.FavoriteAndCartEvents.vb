Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event Update_WeldaLioBillingCompleted As Update_WeldaLioBillingCompletedEventHandler
        
        '''<remarks/>
        Public Event OnlineConvertTransactionCompleted As OnlineConvertTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event CustLoginUsesCompleted As CustLoginUsesCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadRegistration_NewCompleted As UploadRegistration_NewCompletedEventHandler
        
        '''<remarks/>
        Public Event DownloadRegistration_NewCompleted As DownloadRegistration_NewCompletedEventHandler
        
        '''<remarks/>
        Public Event ChangeStatusRegistration_NewCompleted As ChangeStatusRegistration_NewCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadCallLogCompleted As UploadCallLogCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCallLogCompleted As GetCallLogCompletedEventHandler
        
        '''<remarks/>
        Public Event SetFavorite_JsonCompleted As SetFavorite_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFavorite_JsonCompleted As GetFavorite_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event loginCustomer_DemoCompleted As loginCustomer_DemoCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCatrgaryCompleted As GetCatrgaryCompletedEventHandler
        
        '''<remarks/>
        Public Event GetItems_CatWiseCompleted As GetItems_CatWiseCompletedEventHandler
        
        '''<remarks/>
        Public Event AddItemsBySupplierCompleted As AddItemsBySupplierCompletedEventHandler
        
        '''<remarks/>
        Public Event set_favoriteCompleted As set_favoriteCompletedEventHandler
        
        '''<remarks/>
        Public Event get_favoriteCompleted As get_favoriteCompletedEventHandler
        
        '''<remarks/>
        Public Event Set_Favorite_Solrilor_JsonCompleted As Set_Favorite_Solrilor_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event Get_Favorite_Solrilor_JsonCompleted As Get_Favorite_Solrilor_JsonCompletedEventHandler
        
        '''<remarks/>
        Public Event set_cartCompleted As set_cartCompletedEventHandler
        
        '''<remarks/>
        Public Event get_cartCompleted As get_cartCompletedEventHandler
        
        '''<remarks/>
        Public Event get_cart_finalCompleted As get_cart_finalCompletedEventHandler
        
        '''<remarks/>
        Public Event get_cart_supplierCompleted As get_cart_supplierCompletedEventHandler
    End Class
    
End Namespace
