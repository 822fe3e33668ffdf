' Configures a SOAP HTTP client for the login web service, taking its endpoint from application
' settings and tracking whether the caller chose credentials explicitly. The constructor, the Url
' setter and the UseDefaultCredentials setter share the useDefaultCredentialsSetExplicitly flag.
' Default credentials are switched on automatically for a local file-system endpoint and switched
' off again when the URL later moves away from it, unless the caller has set them. The class also
' stores a User1 value and declares a completion event for each service operation.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myWebService
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for User1Value, read and written without checks, so it may be Nothing.
        ''' </summary>
        Private user1ValueField As User1
        
        ''' <summary>
        ''' True once the caller, or the constructor for a non-local URL, has settled the
        ''' credentials; while it is False the Url setter may still turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.LorbeVik_myWebService_appLoginSer1
            ' Me.Url goes through the overloaded getter, which returns the base URL assigned just
            ' above.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the overloaded setter, which marks the flag True,
                ' so the next line must follow it to reset the flag and keep the choice automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a non-local endpoint the flag is True from the start, so later Url changes
                ' never alter the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        '''<remarks/>
    Public Property User1Value() As User1
            Get
                Return Me.user1ValueField
            End Get
            Set
                Me.user1ValueField = value
            End Set
        End Property
        
        '''<remarks/>
    Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Suppose the client is built with a local file URL and Url is then set to an http
                ' address: the old URL is local, the flag is False and the new URL is not local,
                ' so default credentials go off. The base URL must be tested before the assignment
                ' below replaces it.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is used so that the flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        '''<remarks/>
    Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any explicit assignment, even of the current value, stops the Url setter from
                ' overriding the choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
    Public Event LskjtWLTS_RenreLixCompleted As LskjtWLTS_RenreLixCompletedEventHandler
        
        '''<remarks/>
    Public Event Mygogoupi_initiatedCompleted As Mygogoupi_initiatedCompletedEventHandler
        
        '''<remarks/>
    Public Event LskjtBalanceNew_JalreDexCompleted As LskjtBalanceNew_JalreDexCompletedEventHandler
        
        '''<remarks/>
    Public Event LskjtBalanceOrder_JalreDexCompleted As LskjtBalanceOrder_JalreDexCompletedEventHandler
        
        '''<remarks/>
    Public Event LskjtStatement_renrelixCompleted As LskjtStatement_renrelixCompletedEventHandler
        
        '''<remarks/>
    Public Event LskjtCode_JalreDexCompleted As LskjtCode_JalreDexCompletedEventHandler
        
        '''<remarks/>
    Public Event LskjtCodeValid_JalreDexCompleted As LskjtCodeValid_JalreDexCompletedEventHandler
        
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
        
    End Class
    
End Namespace
