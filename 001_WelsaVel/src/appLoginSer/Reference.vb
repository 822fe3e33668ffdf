' Sets up a SOAP-over-HTTP client proxy whose endpoint address comes from application settings and
' which exposes a held User1 value and a set of completion events. The constructor, the Url setter
' and the UseDefaultCredentials setter share a private flag recording whether the caller chose the
' credential setting. Default credentials are switched on automatically only for a local
' file-system endpoint. They are switched off again when the address moves to a non-local one,
' unless the caller set them explicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer
    
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private user1ValueField As User1
        
        ''' <summary>
        ''' True once credentials count as chosen by the caller; the Url setter then leaves
        ''' UseDefaultCredentials untouched.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.Waves_appLoginSer_appLoginSer1
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which marks the flag true, so the next
                ' line must follow it to reset the flag to false.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, the starting credential state is treated as explicit,
                ' so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Property User1Value() As User1
            Get
                Return Me.user1ValueField
            End Get
            Set
                Me.user1ValueField = value
            End Set
        End Property
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Worked case: built with a local file URL, the credentials are on and the flag is
                ' false; assigning a non-local URL then turns them off. If the caller had set
                ' UseDefaultCredentials, they stay as set.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even repeating the current value, stops the Url setter
                ' from changing credentials afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is typed by its own completion handler delegate.
        ''' </summary>
        Public Event GetItems_CatWiseJsonCompleted As GetItems_CatWiseJsonCompletedEventHandler
        
        Public Event GetItemsSize_JsonCompleted As GetItemsSize_JsonCompletedEventHandler
        
        Public Event GetCardDetails_EnrollCompleted As GetCardDetails_EnrollCompletedEventHandler
        
        Public Event UpdateMainFile_CartNew_JalreDexCompleted As UpdateMainFile_CartNew_JalreDexCompletedEventHandler
        
        Public Event UploadFinalOrder_RenreLixCompleted As UploadFinalOrder_RenreLixCompletedEventHandler
        
        Public Event GetcartfinalgogoCompleted As GetcartfinalgogoCompletedEventHandler
        
        Public Event GetcartfinaldetailgogoCompleted As GetcartfinaldetailgogoCompletedEventHandler
        
        Public Event GetRenreLixOrdersforDeliveryCompleted As GetRenreLixOrdersforDeliveryCompletedEventHandler
        
        Public Event GetRenreLixOrdersforDelivery_DetailsCompleted As GetRenreLixOrdersforDelivery_DetailsCompletedEventHandler
        
        Public Event SetcartgogoCompleted As SetcartgogoCompletedEventHandler
        
        Public Event GetcartgogoCompleted As GetcartgogoCompletedEventHandler
        
        Public Event LskjtWLTS_JalreDexCompleted As LskjtWLTS_JalreDexCompletedEventHandler
        
        Public Event LskjtWLTS_RenreLixCompleted As LskjtWLTS_RenreLixCompletedEventHandler
        
        Public Event Mygogoupi_initiatedCompleted As Mygogoupi_initiatedCompletedEventHandler
        
        Public Event LskjtBalanceNew_JalreDexCompleted As LskjtBalanceNew_JalreDexCompletedEventHandler
        
        Public Event LskjtBalanceOrder_JalreDexCompleted As LskjtBalanceOrder_JalreDexCompletedEventHandler
        
        Public Event LskjtStatement_renrelixCompleted As LskjtStatement_renrelixCompletedEventHandler
        
        Public Event LskjtCode_JalreDexCompleted As LskjtCode_JalreDexCompletedEventHandler
        
        Public Event LskjtCodeValid_JalreDexCompleted As LskjtCodeValid_JalreDexCompletedEventHandler
        
    End Class
    
End Namespace
