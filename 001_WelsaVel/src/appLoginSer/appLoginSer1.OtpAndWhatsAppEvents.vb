Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event GetImagefile_AddvertiseCompleted As GetImagefile_AddvertiseCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteImagefile_AddvertiseCompleted As DeleteImagefile_AddvertiseCompletedEventHandler
        
        '''<remarks/>
        Public Event KOTPSendNorriReloLDCompleted As KOTPSendNorriReloLDCompletedEventHandler
        
        '''<remarks/>
        Public Event WOTPSendNorriRelCompleted As WOTPSendNorriRelCompletedEventHandler
        
        '''<remarks/>
        Public Event WOTPVerifyDeviceCompleted As WOTPVerifyDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event SmsSendNorriRelCompleted As SmsSendNorriRelCompletedEventHandler
        
        '''<remarks/>
        Public Event CreditBillOTP_SendCompleted As CreditBillOTP_SendCompletedEventHandler
        
        '''<remarks/>
        Public Event CreditBillOTP_VarifyCompleted As CreditBillOTP_VarifyCompletedEventHandler
        
        '''<remarks/>
        Public Event Set_WavesMacAddCompleted As Set_WavesMacAddCompletedEventHandler
        
        '''<remarks/>
        Public Event Send_WhatsApp_Template_BusinessApiCompleted As Send_WhatsApp_Template_BusinessApiCompletedEventHandler
        
        '''<remarks/>
        Public Event GetWhatsAppApi_BalanceCompleted As GetWhatsAppApi_BalanceCompletedEventHandler
        
        '''<remarks/>
        Public Event SetOTPStatusNorriRelCompleted As SetOTPStatusNorriRelCompletedEventHandler
        
        '''<remarks/>
        Public Event GetOTPStatusNorriRelCompleted As GetOTPStatusNorriRelCompletedEventHandler
        
        '''<remarks/>
        Public Event KOTPSendWavesCompleted As KOTPSendWavesCompletedEventHandler
        
        '''<remarks/>
        Public Event SetDeviceFcmIdCompleted As SetDeviceFcmIdCompletedEventHandler
        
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
        
    End Class
    
End Namespace
