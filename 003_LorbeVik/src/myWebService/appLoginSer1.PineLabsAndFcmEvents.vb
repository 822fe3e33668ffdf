' Declares the completion events of a SOAP client proxy that inherits SoapHttpClientProtocol to
' call an XML Web service over HTTP. Because the class is Partial, any other Partial declarations
' of appLoginSer1 in this namespace merge with it into one type. Each event is typed by its own
' delegate, so a subscriber's handler must match that delegate's signature. Option Strict Off
' allows implicit narrowing conversions and late binding in this file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The event takes its parameters from its delegate type, and RaiseEvent does nothing while
        ''' no handler is attached.
        ''' </summary>
        Public Event LskjtknsCompleted As LskjtknsCompletedEventHandler
        
        Public Event LskjpaystsCompleted As LskjpaystsCompletedEventHandler
        
        Public Event LskjwavestknsCompleted As LskjwavestknsCompletedEventHandler
        
        Public Event LskjwavespaystsCompleted As LskjwavespaystsCompletedEventHandler
        
        Public Event CreateTransactionPineLabsCompleted As CreateTransactionPineLabsCompletedEventHandler
        
        Public Event GetTransactionStatusPineLabsCompleted As GetTransactionStatusPineLabsCompletedEventHandler
        
        Public Event CancleTransactionPineLabsCompleted As CancleTransactionPineLabsCompletedEventHandler
        
        Public Event GetItems_RenreLixPriceListCompleted As GetItems_RenreLixPriceListCompletedEventHandler
        
        Public Event GetItems_Size_RenreLixPriceListCompleted As GetItems_Size_RenreLixPriceListCompletedEventHandler
        
        Public Event EWB_EINV_BalanceCompleted As EWB_EINV_BalanceCompletedEventHandler
        
        Public Event sendFCMDataCompleted As sendFCMDataCompletedEventHandler
        
        Public Event SendFCMDataNewCompleted As SendFCMDataNewCompletedEventHandler
        
        Public Event SendFCMData_RenrelixPaymentfromWavesCompleted As SendFCMData_RenrelixPaymentfromWavesCompletedEventHandler
        
        ''' <summary>
        ''' Handlers attach either at runtime with AddHandler or through a WithEvents field and a
        ''' Handles clause, and RemoveHandler stops further calls.
        ''' </summary>
        Public Event WOTPVerifyPermissionCompleted As WOTPVerifyPermissionCompletedEventHandler
        
        Public Event WM_LoginListCompleted As WM_LoginListCompletedEventHandler
        
        Public Event GetEVSANO_LicDetailCompleted As GetEVSANO_LicDetailCompletedEventHandler
        
        Public Event GetPurchaseFrom_EVSANOCompleted As GetPurchaseFrom_EVSANOCompletedEventHandler
        
        Public Event GetPurchaseFrom_EVSANO_JsonCompleted As GetPurchaseFrom_EVSANO_JsonCompletedEventHandler
        
        Public Event GetNewMrpListFrom_EVSANOCompleted As GetNewMrpListFrom_EVSANOCompletedEventHandler
        
        Public Event UploadMyTrans_WelsaVelCompleted As UploadMyTrans_WelsaVelCompletedEventHandler
        
        ''' <summary>
        ''' A new event here needs a matching delegate type in its As clause. Renaming an event
        ''' breaks every Handles clause and AddHandler call that names it.
        ''' </summary>
        Public Event DeleteMyTrans_WelsaVelCompleted As DeleteMyTrans_WelsaVelCompletedEventHandler
        
    End Class
    
End Namespace
