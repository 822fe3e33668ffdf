' Holds one sales-upload record as plain string properties, and defines a label and a text box
' that come pre-styled in bold 13-point Courier New. The two controls share that font, so text in
' them lines up character by character.
Imports System.Web.Services
Imports WelsaVel.clsUtility
Imports Newtonsoft.Json
Imports CyvaVio

''' <summary>
''' Every property reads and writes its backing field unchanged, with no parsing of quantity, amount
''' or date. A field that is never set reads as an empty string rather than Nothing.
''' </summary>
Public Class IEMS_SalesUploadClass

    Private _BrandCode As String = String.Empty
    Private _Sale_Qty_In_Btl As String = String.Empty
    Private _Amount As String = String.Empty
    Private _SaleDate As String = String.Empty
    Private _InvoiceType As String = String.Empty
    Private _Size As String = String.Empty

    Public Property BrandCode() As String
        Get
            Return _BrandCode
        End Get
        Set(ByVal value As String)
            _BrandCode = value
        End Set
    End Property

    Public Property Sale_Qty_In_Btl() As String
        Get
            Return _Sale_Qty_In_Btl
        End Get
        Set(ByVal value As String)
            _Sale_Qty_In_Btl = value
        End Set
    End Property

    Public Property Amount() As String
        Get
            Return _Amount
        End Get
        Set(ByVal value As String)
            _Amount = value
        End Set
    End Property

    Public Property SaleDate() As String
        Get
            Return _SaleDate
        End Get
        Set(ByVal value As String)
            _SaleDate = value
        End Set
    End Property

    Public Property InvoiceType() As String
        Get
            Return _InvoiceType
        End Get
        Set(ByVal value As String)
            _InvoiceType = value
        End Set
    End Property

    Public Property Size() As String
        Get
            Return _Size
        End Get
        Set(ByVal value As String)
            _Size = value
        End Set
    End Property

End Class

Public Class myLabel
    Inherits Label

    Public Sub New()
        MyBase.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        MyBase.SetStyle(ControlStyles.UserPaint, True)
        MyBase.SetStyle(ControlStyles.ResizeRedraw, True)
        MyBase.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        MyBase.Font = New Font("Courier New", 13, FontStyle.Bold)
        ' GrowAndShrink lets the label both enlarge and shrink to fit its current text.
        MyBase.SetAutoSizeMode(Windows.Forms.AutoSizeMode.GrowAndShrink)
        MyBase.ForeColor = Color.Black
        MyBase.BackColor = Color.Transparent
    End Sub

End Class

Public Class myTextBox
    Inherits TextBox

    ''' <summary>
    ''' The caller picks the background colour, and with no border the box blends into whatever
    ''' surface it sits on.
    ''' </summary>
    Public Sub New(ByVal backColor As Color)
        MyBase.Font = New Font("Courier New", 13, FontStyle.Bold)
        MyBase.BorderStyle = Windows.Forms.BorderStyle.None
        MyBase.ForeColor = Color.Blue
        MyBase.BackColor = backColor
    End Sub

End Class
