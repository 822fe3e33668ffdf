' Declares the completion events of a SOAP client proxy; because the class inherits
' SoapHttpClientProtocol, its instances send web service requests to a server as SOAP messages
' over HTTP. Each event is typed by its own named handler delegate, which fixes the signature a
' subscriber must match. Handlers must be attached with AddHandler or a WithEvents field before an
' event is raised, because in Visual Basic a RaiseEvent with no attached handler does nothing and
' nothing is kept for later.
Option Strict Off
Option Explicit On


Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The event takes its argument list from the named delegate type, so changing that
        ''' delegate changes what every subscriber receives.
        ''' </summary>
        Public Event UpdateMainFile_AccountingVoucher_jsonCompleted As UpdateMainFile_AccountingVoucher_jsonCompletedEventHandler
        
        Public Event Check_InvoiceNoCompleted As Check_InvoiceNoCompletedEventHandler
        
        Public Event Update_NewCustomerfromAppCompleted As Update_NewCustomerfromAppCompletedEventHandler
        
        Public Event Insert_NewBusinessfromAppCompleted As Insert_NewBusinessfromAppCompletedEventHandler
        
        Public Event Get_WeldaLioCustomerInfoCompleted As Get_WeldaLioCustomerInfoCompletedEventHandler
        
        Public Event Update_WeldaLioBillingCompleted As Update_WeldaLioBillingCompletedEventHandler
        
        Public Event OnlineConvertTransactionCompleted As OnlineConvertTransactionCompletedEventHandler
        
        ''' <summary>
        ''' Events are instance members, so a handler attached to one proxy instance hears nothing
        ''' from another instance.
        ''' </summary>
        Public Event CustLoginUsesCompleted As CustLoginUsesCompletedEventHandler
        
        Public Event UploadRegistration_NewCompleted As UploadRegistration_NewCompletedEventHandler
        
        Public Event DownloadRegistration_NewCompleted As DownloadRegistration_NewCompletedEventHandler
        
        Public Event ChangeStatusRegistration_NewCompleted As ChangeStatusRegistration_NewCompletedEventHandler
        
        Public Event UploadCallLogCompleted As UploadCallLogCompletedEventHandler
        
        Public Event GetCallLogCompleted As GetCallLogCompletedEventHandler
        
        Public Event SetFavorite_JsonCompleted As SetFavorite_JsonCompletedEventHandler
        
        Public Event GetFavorite_JsonCompleted As GetFavorite_JsonCompletedEventHandler
        
        Public Event loginCustomer_DemoCompleted As loginCustomer_DemoCompletedEventHandler
        
        Public Event GetCatrgaryCompleted As GetCatrgaryCompletedEventHandler
        
        Public Event GetItems_CatWiseCompleted As GetItems_CatWiseCompletedEventHandler
        
        Public Event AddItemsBySupplierCompleted As AddItemsBySupplierCompletedEventHandler
        
        Public Event set_favoriteCompleted As set_favoriteCompletedEventHandler
        
        ''' <summary>
        ''' The declaration order means nothing. Each event stands alone and can hold any number of
        ''' handlers, which run in the order they were attached.
        ''' </summary>
        Public Event get_favoriteCompleted As get_favoriteCompletedEventHandler
        
    End Class
    
End Namespace
