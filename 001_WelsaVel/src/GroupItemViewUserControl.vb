''' <summary>
''' Holds one row of figures for display: two parallel sets of six numbers, one shown in
''' Box-prefixed controls and one in Litre-prefixed controls, plus a caption in LblName. Each
''' numeric or caption setter stores the value in its backing field, writes it into the matching
''' child control's Text, then invalidates so the whole control repaints. The manufacturer, group,
''' item and store code and name properties only store values and have no visual effect, so callers
''' can carry identifying keys alongside the figures. Nothing is computed here: a total is whatever
''' the caller assigns, not a sum of the other fields.
''' </summary>
Public Class GroupItemViewUserControl
    ''' <summary>
    ''' These string fields start as String.Empty, so their getters return an empty string rather
    ''' than Nothing until a caller assigns one; an assigned Nothing is stored as is.
    ''' </summary>
    Private _manufCode As String = String.Empty
    Private _groupCode As String = String.Empty
    Private _itemCode As String = String.Empty
    Private _storeCode As String = String.Empty
    Private _manufName As String = String.Empty
    Private _groupName As String = String.Empty
    Private _itemName As String = String.Empty
    Private _storeName As String = String.Empty

    Private _name As String = String.Empty
    ''' <summary>
    ''' Box figures default to 0, but a child control's text changes only when its setter runs, so
    ''' until then the getter's 0 and the displayed text need not match.
    ''' </summary>
    Private _vboxTotal As Double = 0
    Private _vboxQ As Double = 0
    Private _vboxP As Double = 0
    Private _vboxN As Double = 0
    Private _vboxM As Double = 0
    Private _vboxCan As Double = 0

    ''' <summary>
    ''' Litre fields mirror the six box fields one to one; each setter writes to a Litre-prefixed
    ''' control instead of a Box-prefixed one.
    ''' </summary>
    Private _vlitreTotal As Double = 0
    Private _vlitreQ As Double = 0
    Private _vlitreP As Double = 0
    Private _vlitreN As Double = 0
    Private _vlitreM As Double = 0
    Private _vlitreCan As Double = 0
    Public Property Name1() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
            ' Keeps the label in step with the field; the getter reads the field, not
            ' LblName.Text, so text placed directly in the label is not seen through Name1.
            LblName.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VboxTotal() As Double
        Get
            Return _vboxTotal
        End Get
        Set(ByVal value As Double)
            _vboxTotal = value
            ' Assigning a Double to Text relies on implicit conversion, which formats with the
            ' current culture, so 1234.5 shows as "1234.5" or "1234,5" depending on locale, with
            ' no rounding or fixed decimal places.
            BoxTotal.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VboxQ() As Double
        Get
            Return _vboxQ
        End Get
        Set(ByVal value As Double)
            _vboxQ = value
            BoxQ.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VboxP() As Double
        Get
            Return _vboxP
        End Get
        Set(ByVal value As Double)
            _vboxP = value
            BoxP.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VboxN() As Double
        Get
            Return _vboxN
        End Get
        Set(ByVal value As Double)
            _vboxN = value
            BoxN.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VboxM() As Double
        Get
            Return _vboxM
        End Get
        Set(ByVal value As Double)
            _vboxM = value
            BoxM.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VboxCan() As Double
        Get
            Return _vboxCan
        End Get
        Set(ByVal value As Double)
            _vboxCan = value
            BoxCan.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VlitreTotal() As Double
        Get
            Return _vlitreTotal
        End Get
        Set(ByVal value As Double)
            _vlitreTotal = value
            ' Uses the same culture-dependent conversion as the box setters, so fractional litre
            ' amounts show as many digits as the conversion produces.
            LitreTotal.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VlitreQ() As Double
        Get
            Return _vlitreQ
        End Get
        Set(ByVal value As Double)
            _vlitreQ = value
            LitreQ.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VlitreP() As Double
        Get
            Return _vlitreP
        End Get
        Set(ByVal value As Double)
            _vlitreP = value
            LitreP.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VlitreN() As Double
        Get
            Return _vlitreN
        End Get
        Set(ByVal value As Double)
            _vlitreN = value
            LitreN.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VlitreM() As Double
        Get
            Return _vlitreM
        End Get
        Set(ByVal value As Double)
            _vlitreM = value
            LitreM.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    Public Property VlitreCan() As Double
        Get
            Return _vlitreCan
        End Get
        Set(ByVal value As Double)
            _vlitreCan = value
            LitreCan.Text = value
            Invalidate() 'Redraw control
        End Set
    End Property
    ''' <summary>
    ''' Code properties only store a value; they touch no child control and do not invalidate, so
    ''' changing them leaves the display unchanged.
    ''' </summary>
    Public Property GroupCode() As String
        Get
            Return _groupCode
        End Get
        Set(ByVal value As String)
            _groupCode = value
        End Set
    End Property
    Public Property ManufCode() As String
        Get
            Return _manufCode
        End Get
        Set(ByVal value As String)
            _manufCode = value
        End Set
    End Property
    Public Property ItemCode() As String
        Get
            Return _itemCode
        End Get
        Set(ByVal value As String)
            _itemCode = value
        End Set
    End Property
    Public Property StoreCode() As String
        Get
            Return _storeCode
        End Get
        Set(ByVal value As String)
            _storeCode = value
        End Set
    End Property

    ''' <summary>
    ''' Names are kept apart from the codes with no link between them; setting ManufCode does not
    ''' update ManufName, nor the reverse.
    ''' </summary>
    Public Property ManufName() As String
        Get
            Return _manufName
        End Get
        Set(ByVal value As String)
            _manufName = value
        End Set
    End Property
    Public Property GroupName() As String
        Get
            Return _groupName
        End Get
        Set(ByVal value As String)
            _groupName = value
        End Set
    End Property
    Public Property ItemName() As String
        Get
            Return _itemName
        End Get
        Set(ByVal value As String)
            _itemName = value
        End Set
    End Property
    Public Property StoreName() As String
        Get
            Return _storeName
        End Get
        Set(ByVal value As String)
            _storeName = value
        End Set
    End Property
End Class
