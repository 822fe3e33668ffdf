Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event LskjtStores_JalreDexCompleted As LskjtStores_JalreDexCompletedEventHandler
        
        '''<remarks/>
        Public Event LskjtStores_RenreLixCompleted As LskjtStores_RenreLixCompletedEventHandler
        
        '''<remarks/>
        Public Event LskjtDelevery_JalreDexCompleted As LskjtDelevery_JalreDexCompletedEventHandler
        
        '''<remarks/>
        Public Event LskjtPromoApply_RenreLixCompleted As LskjtPromoApply_RenreLixCompletedEventHandler
        
        '''<remarks/>
        Public Event SetDiscountStructureRenrelixCompleted As SetDiscountStructureRenrelixCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDiscountStructureRenrelix_WeldaLioCompleted As GetDiscountStructureRenrelix_WeldaLioCompletedEventHandler
        
        '''<remarks/>
        Public Event SetItemEnableRenrelixCompleted As SetItemEnableRenrelixCompletedEventHandler
        
        '''<remarks/>
        Public Event SetStoreCodeUserWiseRenrelixCompleted As SetStoreCodeUserWiseRenrelixCompletedEventHandler
        
        '''<remarks/>
        Public Event SetRenrelixPayKittyCompleted As SetRenrelixPayKittyCompletedEventHandler
        
        '''<remarks/>
        Public Event SendDisNotificationRenreLixCompleted As SendDisNotificationRenreLixCompletedEventHandler
        
        '''<remarks/>
        Public Event GetGoGopay_CardPlanesCompleted As GetGoGopay_CardPlanesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetWavesApp_PlanesCompleted As GetWavesApp_PlanesCompletedEventHandler
        
        '''<remarks/>
        Public Event LskjtknsCompleted As LskjtknsCompletedEventHandler
        
        '''<remarks/>
        Public Event LskjpaystsCompleted As LskjpaystsCompletedEventHandler
        
        '''<remarks/>
        Public Event LskjwavestknsCompleted As LskjwavestknsCompletedEventHandler
        
        '''<remarks/>
        Public Event LskjwavespaystsCompleted As LskjwavespaystsCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateTransactionPineLabsCompleted As CreateTransactionPineLabsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetTransactionStatusPineLabsCompleted As GetTransactionStatusPineLabsCompletedEventHandler
        
        '''<remarks/>
        Public Event CancleTransactionPineLabsCompleted As CancleTransactionPineLabsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetItems_RenreLixPriceListCompleted As GetItems_RenreLixPriceListCompletedEventHandler
    End Class
    
End Namespace
