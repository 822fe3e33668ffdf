''' <summary>
''' Holds a nested data model with no logic of its own. HomeDataNewListClass groups seven
''' HomeDataNewClass sections, covering sales, purchase, their returns, other issue, other receive
''' and sales orders. Each section has a header, a header title and a list of HomeDataCLass rows,
''' and each row carries a list of HomeDataSecondClass entries keyed by a ledger string. Rows and
''' entries share the same six Double fields, so the same figures can appear at both levels. Every
''' object and list starts non-null and empty or zero, so callers can fill them at once in any
''' order.
''' </summary>
Public Class HomeDataNewListClass
    ''' <summary>
    ''' Each section starts as its own new HomeDataNewClass, so reading a property before setting it
    ''' gives an empty section rather than Nothing; the setters do accept Nothing, which later reads
    ''' would then return.
    ''' </summary>
    Private _sales As New HomeDataNewClass
    Private _purchase As New HomeDataNewClass
    Private _salesReturn As New HomeDataNewClass
    Private _purchaseReturn As New HomeDataNewClass
    Private _otherIssue As New HomeDataNewClass
    Private _otherReceive As New HomeDataNewClass
    Private _salesOrders As New HomeDataNewClass

    ''' <summary>
    ''' Setting a section stores the reference passed in, so the caller and this object then share
    ''' one HomeDataNewClass and changes made through either are seen by both.
    ''' </summary>
    Public Property Sales() As HomeDataNewClass
        Get
            Return _sales
        End Get
        Set(ByVal value As HomeDataNewClass)
            _sales = value
        End Set
    End Property

    Public Property Purchase() As HomeDataNewClass
        Get
            Return _purchase
        End Get
        Set(ByVal value As HomeDataNewClass)
            _purchase = value
        End Set
    End Property

    Public Property SalesReturn() As HomeDataNewClass
        Get
            Return _salesReturn
        End Get
        Set(ByVal value As HomeDataNewClass)
            _salesReturn = value
        End Set
    End Property

    Public Property PurchaseReturn() As HomeDataNewClass
        Get
            Return _purchaseReturn
        End Get
        Set(ByVal value As HomeDataNewClass)
            _purchaseReturn = value
        End Set
    End Property

    Public Property OtherIssue() As HomeDataNewClass
        Get
            Return _otherIssue
        End Get
        Set(ByVal value As HomeDataNewClass)
            _otherIssue = value
        End Set
    End Property

    Public Property OtherReceive() As HomeDataNewClass
        Get
            Return _otherReceive
        End Get
        Set(ByVal value As HomeDataNewClass)
            _otherReceive = value
        End Set
    End Property

    Public Property SalesOrders() As HomeDataNewClass
        Get
            Return _salesOrders
        End Get
        Set(ByVal value As HomeDataNewClass)
            _salesOrders = value
        End Set
    End Property

End Class

Public Class HomeDataNewClass
    ''' <summary>
    ''' Header and HeaderTitle start as empty strings and Data as an empty list, so a new section
    ''' can be shown or filled without null checks.
    ''' </summary>
    Private _header As String = String.Empty
    Private _headerTitle As String = String.Empty
    Private _data As New List(Of HomeDataCLass)

    Public Property Header() As String
        Get
            Return _header
        End Get
        Set(ByVal value As String)
            _header = value
        End Set
    End Property

    Public Property HeaderTitle() As String
        Get
            Return _headerTitle
        End Get
        Set(ByVal value As String)
            _headerTitle = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored list itself, so Data.Add on the result changes this section;
    ''' the setter swaps in the caller's list by reference.
    ''' </summary>
    Public Property Data() As List(Of HomeDataCLass)
        Get
            Return _data
        End Get
        Set(ByVal value As List(Of HomeDataCLass))
            _data = value
        End Set
    End Property


End Class

Public Class HomeDataCLass

    ''' <summary>
    ''' SalMan starts empty and Isbachat defaults to False; neither value affects any other member
    ''' of the class.
    ''' </summary>
    Private _salMan As String = String.Empty
    Private _isbachat As Boolean = False
    Private _gno As Double = 0
    Private _gamt As Double = 0
    Private _bno As Double = 0
    Private _bamt As Double = 0
    ''' <summary>
    ''' Totno and Totamt are stored as given; nothing here adds Gno to Bno or Gamt to Bamt, so the
    ''' totals keep whatever the caller last set even after the other figures change.
    ''' </summary>
    Private _totno As Double = 0
    Private _totamt As Double = 0
    ''' <summary>
    ''' Detail starts as an empty list, and like a section's Data its getter returns the live list.
    ''' </summary>
    Private _detail As New List(Of HomeDataSecondClass)

    Public Property SalMan() As String
        Get
            Return _salMan
        End Get
        Set(ByVal value As String)
            _salMan = value
        End Set
    End Property

    Public Property Isbachat() As Boolean
        Get
            Return _isbachat
        End Get
        Set(ByVal value As Boolean)
            _isbachat = value
        End Set
    End Property

    Public Property Gno() As Double
        Get
            Return _gno
        End Get
        Set(ByVal value As Double)
            _gno = value
        End Set
    End Property

    Public Property Gamt() As Double
        Get
            Return _gamt
        End Get
        Set(ByVal value As Double)
            _gamt = value
        End Set
    End Property

    Public Property Bno() As Double
        Get
            Return _bno
        End Get
        Set(ByVal value As Double)
            _bno = value
        End Set
    End Property

    Public Property Bamt() As Double
        Get
            Return _bamt
        End Get
        Set(ByVal value As Double)
            _bamt = value
        End Set
    End Property

    Public Property Totno() As Double
        Get
            Return _totno
        End Get
        Set(ByVal value As Double)
            _totno = value
        End Set
    End Property

    Public Property Totamt() As Double
        Get
            Return _totamt
        End Get
        Set(ByVal value As Double)
            _totamt = value
        End Set
    End Property

    Public Property Detail() As List(Of HomeDataSecondClass)
        Get
            Return _detail
        End Get
        Set(ByVal value As List(Of HomeDataSecondClass))
            _detail = value
        End Set
    End Property

End Class

''' <summary>
''' One entry of a row's Detail list, identified only by its Ledger text; it repeats the row's six
''' numeric fields but holds no link back to its row, so the parent is known only through the list
''' that contains it.
''' </summary>
Public Class HomeDataSecondClass

    Private _ledger As String = String.Empty
    Private _gno As Double = 0
    Private _gamt As Double = 0
    Private _bno As Double = 0
    Private _bamt As Double = 0
    ''' <summary>
    ''' As in HomeDataCLass, these totals start at 0 and are not derived from the other four values.
    ''' </summary>
    Private _totno As Double = 0
    Private _totamt As Double = 0

    Public Property Ledger() As String
        Get
            Return _ledger
        End Get
        Set(ByVal value As String)
            _ledger = value
        End Set
    End Property

    Public Property Gno() As Double
        Get
            Return _gno
        End Get
        Set(ByVal value As Double)
            _gno = value
        End Set
    End Property

    Public Property Gamt() As Double
        Get
            Return _gamt
        End Get
        Set(ByVal value As Double)
            _gamt = value
        End Set
    End Property

    Public Property Bno() As Double
        Get
            Return _bno
        End Get
        Set(ByVal value As Double)
            _bno = value
        End Set
    End Property

    Public Property Bamt() As Double
        Get
            Return _bamt
        End Get
        Set(ByVal value As Double)
            _bamt = value
        End Set
    End Property

    Public Property Totno() As Double
        Get
            Return _totno
        End Get
        Set(ByVal value As Double)
            _totno = value
        End Set
    End Property

    Public Property Totamt() As Double
        Get
            Return _totamt
        End Get
        Set(ByVal value As Double)
            _totamt = value
        End Set
    End Property

End Class
