' Declares the public events of a SOAP client proxy, each named after an operation and typed by
' its own delegate, so a subscriber gets that event's own handler signature. The class inherits
' SoapHttpClientProtocol, which holds the endpoint URL, credentials and HTTP request plumbing
' shared by every call. Option Strict Off here allows late binding and implicit narrowing
' conversions in this file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A handler attaches with AddHandler or through a WithEvents field; it runs only when the
        ''' class executes RaiseEvent for this event, and RaiseEvent with no handlers attached does
        ''' nothing.
        ''' </summary>
        Public Event LoginJalreDexCompleted As LoginJalreDexCompletedEventHandler
        
        Public Event LskjtBalance_JalreDexCompleted As LskjtBalance_JalreDexCompletedEventHandler
        
        Public Event UpdateMainFile_Cart_JalreDex_OldCompleted As UpdateMainFile_Cart_JalreDex_OldCompletedEventHandler
        
        Public Event GetRenreLixReferEarnMessageCompleted As GetRenreLixReferEarnMessageCompletedEventHandler
        
        Public Event KOTPSendWaves_EnrollJsonCompleted As KOTPSendWaves_EnrollJsonCompletedEventHandler
        
        Public Event SetgogopaympinCompleted As SetgogopaympinCompletedEventHandler
        
        Public Event SetgogopayCardStatusCompleted As SetgogopayCardStatusCompletedEventHandler
        
        Public Event KOTPSendJalreDexCompleted As KOTPSendJalreDexCompletedEventHandler
        
        Public Event RegisterJalreDexCompleted As RegisterJalreDexCompletedEventHandler
        
        Public Event fbJalreDexCompleted As fbJalreDexCompletedEventHandler
        
        Public Event UpdateProfileJalreDexCompleted As UpdateProfileJalreDexCompletedEventHandler
        
        Public Event LoginJalreDexNewCompleted As LoginJalreDexNewCompletedEventHandler
        
        Public Event GetDetailByQrCodeCompleted As GetDetailByQrCodeCompletedEventHandler
        
        Public Event GetDetailByMobileCompleted As GetDetailByMobileCompletedEventHandler
        
        Public Event GetCategory_RENRELIXCompleted As GetCategory_RENRELIXCompletedEventHandler
        
        Public Event GetCategory_RENRELIX_refreshCompleted As GetCategory_RENRELIX_refreshCompletedEventHandler
        
        Public Event GetGroupsJsonCompleted As GetGroupsJsonCompletedEventHandler
        
        Public Event GetItemsMatrixCompleted As GetItemsMatrixCompletedEventHandler
        
        Public Event GetItemsMatrixMasterDetailsCompleted As GetItemsMatrixMasterDetailsCompletedEventHandler
        
        ''' <summary>
        ''' As with each event above, a handler attached to this event is never invoked for any
        ''' other event.
        ''' </summary>
        Public Event GetKitchensJsonCompleted As GetKitchensJsonCompletedEventHandler
        
    End Class
    
End Namespace
