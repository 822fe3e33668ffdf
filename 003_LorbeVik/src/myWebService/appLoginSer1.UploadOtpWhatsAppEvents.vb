' Declares the completion events of the appLoginSer1 SOAP client class, which inherits
' SoapHttpClientProtocol, with one event per named operation. Each event is typed by its own
' handler delegate, so a subscriber receives only the notifications for the event it attaches to.
' Option Strict Off permits late binding and implicit narrowing conversions in this file.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService

    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Handlers attach through AddHandler or a WithEvents field; this event is distinct from
        ''' the AccountsPend and AccountsPendings events that follow, whose names differ only by a
        ''' suffix.
        ''' </summary>
        Public Event UploadData_AccountsVouchersInsertCompleted As UploadData_AccountsVouchersInsertCompletedEventHandler

        Public Event UploadData_AccountsPendInsertCompleted As UploadData_AccountsPendInsertCompletedEventHandler

        Public Event UploadData_AccountsPendingsInsertCompleted As UploadData_AccountsPendingsInsertCompletedEventHandler

        Public Event UploadImagefileCompleted As UploadImagefileCompletedEventHandler

        ''' <summary>
        ''' Upload, get and delete for Addvertise images are three separate events, so each needs
        ''' its own handler.
        ''' </summary>
        Public Event UploadImagefile_AddvertiseCompleted As UploadImagefile_AddvertiseCompletedEventHandler

        Public Event GetImagefile_AddvertiseCompleted As GetImagefile_AddvertiseCompletedEventHandler

        Public Event DeleteImagefile_AddvertiseCompleted As DeleteImagefile_AddvertiseCompletedEventHandler

        Public Event KOTPSendNorriReloLDCompleted As KOTPSendNorriReloLDCompletedEventHandler

        Public Event WOTPSendNorriRelCompleted As WOTPSendNorriRelCompletedEventHandler

        Public Event WOTPVerifyDeviceCompleted As WOTPVerifyDeviceCompletedEventHandler

        Public Event SmsSendNorriRelCompleted As SmsSendNorriRelCompletedEventHandler

        Public Event CreditBillOTP_SendCompleted As CreditBillOTP_SendCompletedEventHandler

        ''' <summary>
        ''' Spelled Varify; AddHandler and Handles clauses must use this exact spelling or the
        ''' compiler rejects the reference.
        ''' </summary>
        Public Event CreditBillOTP_VarifyCompleted As CreditBillOTP_VarifyCompletedEventHandler

        Public Event Set_WavesMacAddCompleted As Set_WavesMacAddCompletedEventHandler

        Public Event Send_WhatsApp_Template_BusinessApiCompleted As Send_WhatsApp_Template_BusinessApiCompletedEventHandler

        Public Event GetWhatsAppApi_BalanceCompleted As GetWhatsAppApi_BalanceCompletedEventHandler

        ''' <summary>
        ''' The Set and Get status events are independent, so a subscriber wanting both
        ''' notifications must attach to each.
        ''' </summary>
        Public Event SetOTPStatusNorriRelCompleted As SetOTPStatusNorriRelCompletedEventHandler

        Public Event GetOTPStatusNorriRelCompleted As GetOTPStatusNorriRelCompletedEventHandler

        ''' <summary>
        ''' This event is separate from KOTPSendNorriReloLDCompleted, so a handler attached to
        ''' one is not called for the other.
        ''' </summary>
        Public Event KOTPSendWavesCompleted As KOTPSendWavesCompletedEventHandler

        Public Event SetDeviceFcmIdCompleted As SetDeviceFcmIdCompletedEventHandler

    End Class

End Namespace
