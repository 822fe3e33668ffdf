Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace YesIntent
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="https://api.erpvendor.example/v1/")>  _
    Public Class EncryptRequestDto
        
        Private plainRequestIvField As String
        
        Private encryptedPartnerKeyField As String
        
        Private encryptedSecretKeyField As String
        
        Private requestTokenField As String
        
        Private encryptRequestBodyField As String
        
        Public Property PlainRequestIv() As String
            Get
                Return Me.plainRequestIvField
            End Get
            Set
                Me.plainRequestIvField = value
            End Set
        End Property
        
        Public Property EncryptedPartnerKey() As String
            Get
                Return Me.encryptedPartnerKeyField
            End Get
            Set
                Me.encryptedPartnerKeyField = value
            End Set
        End Property
        
        Public Property EncryptedSecretKey() As String
            Get
                Return Me.encryptedSecretKeyField
            End Get
            Set
                Me.encryptedSecretKeyField = value
            End Set
        End Property
        
        Public Property RequestToken() As String
            Get
                Return Me.requestTokenField
            End Get
            Set
                Me.requestTokenField = value
            End Set
        End Property
        
        Public Property EncryptRequestBody() As String
            Get
                Return Me.encryptRequestBodyField
            End Get
            Set
                Me.encryptRequestBodyField = value
            End Set
        End Property
    End Class
    
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EncryptCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As EncryptRequestDto
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EncryptRequestDto)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RegisterUpiIntentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckUpiIntentStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
