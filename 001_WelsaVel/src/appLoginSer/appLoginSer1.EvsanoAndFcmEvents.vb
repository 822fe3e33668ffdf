' Declares completion events on a SOAP HTTP client proxy, one event per service operation, each
' typed by its own handler delegate. Callers subscribe to the event named for the operation whose
' results they want. Because the class is partial, these events belong to the same appLoginSer1
' type as its other members.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer

    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Event GetItems_Size_RenreLixPriceListCompleted As GetItems_Size_RenreLixPriceListCompletedEventHandler

        Public Event EWB_EINV_BalanceCompleted As EWB_EINV_BalanceCompletedEventHandler

        ''' <summary>
        ''' Each FCM send variant has its own event and delegate type, so subscribing to one does
        ''' not subscribe to the others.
        ''' </summary>
        Public Event sendFCMDataCompleted As sendFCMDataCompletedEventHandler

        Public Event SendFCMDataNewCompleted As SendFCMDataNewCompletedEventHandler

        Public Event SendFCMData_RenrelixPaymentfromWavesCompleted As SendFCMData_RenrelixPaymentfromWavesCompletedEventHandler

        Public Event WOTPVerifyPermissionCompleted As WOTPVerifyPermissionCompletedEventHandler

        Public Event WM_LoginListCompleted As WM_LoginListCompletedEventHandler

        Public Event GetEVSANO_LicDetailCompleted As GetEVSANO_LicDetailCompletedEventHandler

        Public Event GetPurchaseFrom_EVSANOCompleted As GetPurchaseFrom_EVSANOCompletedEventHandler

        ''' <summary>
        ''' The Json call has its own event, so handlers on GetPurchaseFrom_EVSANOCompleted never see
        ''' its results.
        ''' </summary>
        Public Event GetPurchaseFrom_EVSANO_JsonCompleted As GetPurchaseFrom_EVSANO_JsonCompletedEventHandler

        Public Event GetNewMrpListFrom_EVSANOCompleted As GetNewMrpListFrom_EVSANOCompletedEventHandler

        ''' <summary>
        ''' The upload, get and delete WelsaVel transaction events are separate members, so one
        ''' handler must be attached to each.
        ''' </summary>
        Public Event UploadMyTrans_WelsaVelCompleted As UploadMyTrans_WelsaVelCompletedEventHandler

        Public Event GetMyTrans_WelsaVelCompleted As GetMyTrans_WelsaVelCompletedEventHandler

        Public Event DeleteMyTrans_WelsaVelCompleted As DeleteMyTrans_WelsaVelCompletedEventHandler

        Public Event GetPurchaseFrom_WelsaVelCompleted As GetPurchaseFrom_WelsaVelCompletedEventHandler

        ''' <summary>
        ''' The App and non-App invoice events are distinct, so a handler added to one is not added
        ''' to the other.
        ''' </summary>
        Public Event SetAppInvoiceDetailsTo_EVSANOCompleted As SetAppInvoiceDetailsTo_EVSANOCompletedEventHandler

        Public Event SetInvoiceDetailsTo_EVSANOCompleted As SetInvoiceDetailsTo_EVSANOCompletedEventHandler

        Public Event GetPriceListFrom_EVSANOCompleted As GetPriceListFrom_EVSANOCompletedEventHandler

        Public Event GetClosingStockFrom_EVSANOCompleted As GetClosingStockFrom_EVSANOCompletedEventHandler

    End Class

End Namespace
