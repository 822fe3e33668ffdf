' Holds one product's names, veg flag, prices and image as plain read-write properties, each
' backed by a private field with a default and no validation.
Imports System
Imports System.Web
Public Class ProductClass

    ''' <summary>
    ''' Starts as an empty string, so reading before any set gives "" rather than Nothing, though
    ''' the setter still accepts Nothing.
    ''' </summary>
    Private _nameEnglish As String = String.Empty
    Property NameEnglish() As String
        Get
            Return _nameEnglish
        End Get
        Set(ByVal value As String)
            _nameEnglish = value
        End Set
    End Property
    Private _nameHindi As String = String.Empty
    Property NameHindi() As String
        Get
            Return _nameHindi
        End Get
        Set(ByVal value As String)
            _nameHindi = value
        End Set
    End Property
    ''' <summary>
    ''' A product counts as veg unless this is set True.
    ''' </summary>
    Private _isNonVeg As Boolean = False
    Property IsNonVeg() As Boolean
        Get
            Return _isNonVeg
        End Get
        Set(ByVal value As Boolean)
            _isNonVeg = value
        End Set
    End Property

    ''' <summary>
    ''' Both prices start at 0 and accept any Double, and no check ties Rate to Mrp.
    ''' </summary>
    Private _mrp As Double = 0
    Property Mrp() As Double
        Get
            Return _mrp
        End Get
        Set(ByVal value As Double)
            _mrp = value
        End Set
    End Property

    Private _rate As Double = 0
    Property Rate() As Double
        Get
            Return _rate
        End Get
        Set(ByVal value As Double)
            _rate = value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given.
    ''' </summary>
    Private _image As String = String.Empty
    Property Image() As String
        Get
            Return _image
        End Get
        Set(ByVal value As String)
            _image = value
        End Set
    End Property

End Class
