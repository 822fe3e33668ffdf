Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event SetVersionCodeCompleted As SetVersionCodeCompletedEventHandler
        
        '''<remarks/>
        Public Event ForgotSendWavesCompleted As ForgotSendWavesCompletedEventHandler
        
        '''<remarks/>
        Public Event SendNorriRelMessageCompleted As SendNorriRelMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event BalanceNorriRelMessageCompleted As BalanceNorriRelMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLskjtconusCompleted As GetLskjtconusCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginJalreDexCompleted As LoginJalreDexCompletedEventHandler
        
        '''<remarks/>
        Public Event LskjtBalance_JalreDexCompleted As LskjtBalance_JalreDexCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateMainFile_Cart_JalreDex_OldCompleted As UpdateMainFile_Cart_JalreDex_OldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetRenreLixReferEarnMessageCompleted As GetRenreLixReferEarnMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event KOTPSendWaves_EnrollJsonCompleted As KOTPSendWaves_EnrollJsonCompletedEventHandler
        
        '''<remarks/>
        Public Event SetgogopaympinCompleted As SetgogopaympinCompletedEventHandler
        
        '''<remarks/>
        Public Event SetgogopayCardStatusCompleted As SetgogopayCardStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event KOTPSendJalreDexCompleted As KOTPSendJalreDexCompletedEventHandler
        
        '''<remarks/>
        Public Event RegisterJalreDexCompleted As RegisterJalreDexCompletedEventHandler
        
        '''<remarks/>
        Public Event fbJalreDexCompleted As fbJalreDexCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateProfileJalreDexCompleted As UpdateProfileJalreDexCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginJalreDexNewCompleted As LoginJalreDexNewCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDetailByQrCodeCompleted As GetDetailByQrCodeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDetailByMobileCompleted As GetDetailByMobileCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCategory_RENRELIXCompleted As GetCategory_RENRELIXCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCategory_RENRELIX_refreshCompleted As GetCategory_RENRELIX_refreshCompletedEventHandler
        
    End Class
    
End Namespace
