''' <summary>
''' Each property setter stores its value in the backing field and, except for Image, immediately
''' writes it to a label, so the visible row always reflects the last value assigned.
''' </summary>
Public Class CustomerDisplayBilledItem
    Private _image As String = String.Empty
    Private _productName As String = String.Empty
    Private _itemSize As String = String.Empty
    Private _itemQty As String = String.Empty
    Private _itemRate As Double = 0.0
    Private _itemAmount As Double = 0.0
    Private _isDeleted As Boolean = False
    Private _isCancled As Boolean = False
    ''' <summary>
    ''' Only stored; no control on the row changes when Image is set.
    ''' </summary>
    Public Property Image() As String
        Get
            Return _image
        End Get
        Set(ByVal value As String)
            _image = value
        End Set
    End Property
    Public Property ProductName() As String
        Get
            Return _productName
        End Get
        Set(ByVal value As String)
            _productName = value
            LblProductName.Text = value
        End Set
    End Property
    Public Property ItemSize() As String
        Get
            Return _itemSize
        End Get
        Set(ByVal value As String)
            _itemSize = value
            LblSize.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Quantity is kept as text and shown unformatted, unlike rate and amount.
    ''' </summary>
    Public Property ItemQty() As String
        Get
            Return _itemQty
        End Get
        Set(ByVal value As String)
            _itemQty = value
            LblQty.Text = value
        End Set
    End Property
    Public Property ItemRate() As Double
        Get
            Return _itemRate
        End Get
        Set(ByVal value As Double)
            _itemRate = value
            ' The label shows currencyFormat text, while the getter still returns the unformatted
            ' Double.
            LblRate.Text = Format(value, currencyFormat)

        End Set
    End Property
    Public Property ItemAmount() As Double
        Get
            Return _itemAmount
        End Get
        Set(ByVal value As Double)
            _itemAmount = value
            LblAmount.Text = Format(value, currencyFormat)
        End Set
    End Property

    ''' <summary>
    ''' IsDeleted and IsCancled drive the same panel colour and status label, so whichever setter
    ''' runs last decides what is shown.
    ''' </summary>
    Public Property IsDeleted() As Boolean
        Get
            Return _isDeleted
        End Get
        Set(ByVal value As Boolean)
            _isDeleted = value
            If value = True Then
                WavesPanel1.BackColor = Color.Red
                LblDeleted.Text = "Deleted"
            Else
                WavesPanel1.BackColor = Color.White
                LblDeleted.Text = ""
            End If


        End Set
    End Property
    ''' <summary>
    ''' Uses the same red styling as IsDeleted, but labels the row "Not Mapped".
    ''' </summary>
    Public Property IsCancled() As Boolean
        Get
            Return _isCancled
        End Get
        Set(ByVal value As Boolean)
            _isCancled = value
            If value = True Then
                WavesPanel1.BackColor = Color.Red
                LblDeleted.Text = "Not Mapped"
            Else
                WavesPanel1.BackColor = Color.White
                LblDeleted.Text = ""
            End If


        End Set
    End Property

End Class
