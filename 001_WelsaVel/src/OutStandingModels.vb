''' <summary>
''' Groups one nested row type, DataClass, which holds an outstanding entry's details entirely as
''' text plus a single Boolean Check flag. Nothing here computes or validates; each property only
''' stores and returns its backing field.
''' </summary>
Public Class OutStandingModels
    ''' <summary>
    ''' Every string field starts as String.Empty, so reading a property that was never set gives
    ''' empty text rather than Nothing; a setter given Nothing stores and later returns Nothing.
    ''' Fields named for amounts, such as Principal, Interest and Balance, are strings, so any
    ''' arithmetic must parse them first.
    ''' </summary>
    Public Class DataClass
        ''' <summary>
        ''' The only non-text field, defaulting to False; it is exposed through the Check property
        ''' at the end of the class.
        ''' </summary>
        Private _check As Boolean = False
        Private _codep As String = String.Empty
        Private _ordno As String = String.Empty
        Private _no As String = String.Empty
        Private _vcn As String = String.Empty
        Private _Date As String = String.Empty
        Private _Name As String = String.Empty
        Private _principal As String = String.Empty
        Private _interest As String = String.Empty
        Private _final As String = String.Empty
        Private _receive As String = String.Empty
        Private _recPDC As String = String.Empty
        Private _balance As String = String.Empty
        Private _Voucher As String = String.Empty
        Private _sVoucher As String = String.Empty
        Private _dueday As String = String.Empty
        Private _over As String = String.Empty
        Private _pdc As String = String.Empty
        Private _duedate As String = String.Empty
        Private _remark As String = String.Empty
        Private _Add1 As String = String.Empty
        Private _Add2 As String = String.Empty
        Private _City As String = String.Empty
        Private _Area As String = String.Empty
        Private _Rout As String = String.Empty
        Private _Contact As String = String.Empty
        Private _Phone As String = String.Empty
        Private _mobile As String = String.Empty
        Private _Tin As String = String.Empty
        Private _ceby As String = String.Empty
        Private _cedt As String = String.Empty
        Private _cmby As String = String.Empty
        Private _cmbdt As String = String.Empty
        Private _book As String = String.Empty
        Private _type As String = String.Empty
        ''' <summary>
        ''' Kept apart from _book; setting Book leaves Bok unchanged and the reverse.
        ''' </summary>
        Private _bok As String = String.Empty
        Private _unid As String = String.Empty
        Private _penalty As String = String.Empty
        Private _LedType As String = String.Empty

        Public Property Codep() As String
            Get
                Return _codep
            End Get
            Set(ByVal Value As String)
                _codep = Value
            End Set
        End Property
        Public Property Ordno() As String
            Get
                Return _ordno
            End Get
            Set(ByVal Value As String)
                _ordno = Value
            End Set
        End Property
        Public Property No() As String
            Get
                Return _no
            End Get
            Set(ByVal Value As String)
                _no = Value
            End Set
        End Property

        Public Property Vcn() As String
            Get
                Return _vcn
            End Get
            Set(ByVal Value As String)
                _vcn = Value
            End Set
        End Property
        ''' <summary>
        ''' Brackets are needed because Date is a Visual Basic keyword; callers can still write
        ''' item.Date.
        ''' </summary>
        Public Property [Date]() As String
            Get
                Return _Date
            End Get
            Set(ByVal Value As String)
                _Date = Value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal Value As String)
                _Name = Value
            End Set
        End Property
        Public Property Principal() As String
            Get
                Return _principal
            End Get
            Set(ByVal Value As String)
                _principal = Value
            End Set
        End Property
        Public Property Interest() As String
            Get
                Return _interest
            End Get
            Set(ByVal Value As String)
                _interest = Value
            End Set
        End Property
        Public Property Final() As String
            Get
                Return _final
            End Get
            Set(ByVal Value As String)
                _final = Value
            End Set
        End Property
        Public Property Receive() As String
            Get
                Return _receive
            End Get
            Set(ByVal Value As String)
                _receive = Value
            End Set
        End Property
        Public Property RecPDC() As String
            Get
                Return _recPDC
            End Get
            Set(ByVal Value As String)
                _recPDC = Value
            End Set
        End Property

        Public Property Balance() As String
            Get
                Return _balance
            End Get
            Set(ByVal Value As String)
                _balance = Value
            End Set
        End Property
        Public Property Voucher() As String
            Get
                Return _Voucher
            End Get
            Set(ByVal Value As String)
                _Voucher = Value
            End Set
        End Property
        Public Property SVoucher() As String
            Get
                Return _sVoucher
            End Get
            Set(ByVal Value As String)
                _sVoucher = Value
            End Set
        End Property
        Public Property Dueday() As String
            Get
                Return _dueday
            End Get
            Set(ByVal Value As String)
                _dueday = Value
            End Set
        End Property
        Public Property Over() As String
            Get
                Return _over
            End Get
            Set(ByVal Value As String)
                _over = Value
            End Set
        End Property
        Public Property Pdc() As String
            Get
                Return _pdc
            End Get
            Set(ByVal Value As String)
                _pdc = Value
            End Set
        End Property
        ''' <summary>
        ''' Held as text, so comparing or sorting due dates needs parsing first.
        ''' </summary>
        Public Property Duedate() As String
            Get
                Return _duedate
            End Get
            Set(ByVal Value As String)
                _duedate = Value
            End Set
        End Property

        Public Property Remark() As String
            Get
                Return _remark
            End Get
            Set(ByVal Value As String)
                _remark = Value
            End Set
        End Property
        Public Property Add1() As String
            Get
                Return _Add1
            End Get
            Set(ByVal Value As String)
                _Add1 = Value
            End Set
        End Property
        Public Property Add2() As String
            Get
                Return _Add2
            End Get
            Set(ByVal Value As String)
                _Add2 = Value
            End Set
        End Property

        Public Property City() As String
            Get
                Return _City
            End Get
            Set(ByVal Value As String)
                _City = Value
            End Set
        End Property
        Public Property Area() As String
            Get
                Return _Area
            End Get
            Set(ByVal Value As String)
                _Area = Value
            End Set
        End Property
        Public Property Rout() As String
            Get
                Return _Rout
            End Get
            Set(ByVal Value As String)
                _Rout = Value
            End Set
        End Property
        Public Property Contact() As String
            Get
                Return _Contact
            End Get
            Set(ByVal Value As String)
                _Contact = Value
            End Set
        End Property
        Public Property Phone() As String
            Get
                Return _Phone
            End Get
            Set(ByVal Value As String)
                _Phone = Value
            End Set
        End Property
        Public Property Mobile() As String
            Get
                Return _mobile
            End Get
            Set(ByVal Value As String)
                _mobile = Value
            End Set
        End Property
        Public Property Tin() As String
            Get
                Return _Tin
            End Get
            Set(ByVal Value As String)
                _Tin = Value
            End Set
        End Property
        Public Property Ceby() As String
            Get
                Return _ceby
            End Get
            Set(ByVal Value As String)
                _ceby = Value
            End Set
        End Property
        Public Property Cedt() As String
            Get
                Return _cedt
            End Get
            Set(ByVal Value As String)
                _cedt = Value
            End Set
        End Property
        Public Property Cmby() As String
            Get
                Return _cmby
            End Get
            Set(ByVal Value As String)
                _cmby = Value
            End Set
        End Property
        Public Property Cmbdt() As String
            Get
                Return _cmbdt
            End Get
            Set(ByVal Value As String)
                _cmbdt = Value
            End Set
        End Property
        Public Property Book() As String
            Get
                Return _book
            End Get
            Set(ByVal Value As String)
                _book = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return _type
            End Get
            Set(ByVal Value As String)
                _type = Value
            End Set
        End Property
        Public Property Bok() As String
            Get
                Return _bok
            End Get
            Set(ByVal Value As String)
                _bok = Value
            End Set
        End Property
        Public Property Unid() As String
            Get
                Return _unid
            End Get
            Set(ByVal Value As String)
                _unid = Value
            End Set
        End Property
        Public Property Penalty() As String
            Get
                Return _penalty
            End Get
            Set(ByVal Value As String)
                _penalty = Value
            End Set
        End Property
        Public Property LedType() As String
            Get
                Return _LedType
            End Get
            Set(ByVal Value As String)
                _LedType = Value
            End Set
        End Property
        Public Property Check() As Boolean
            Get
                Return _check
            End Get
            Set(ByVal Value As Boolean)
                _check = Value
            End Set
        End Property
    End Class
End Class
