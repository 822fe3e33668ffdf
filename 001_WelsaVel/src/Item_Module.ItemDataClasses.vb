' Declares plain data holders for item records, stock reports, shoe size matrices, lens power
' ranges and customer display lines. ItemClass exposes an item's fields here and reaches its tax,
' rate and balance data through three separate object references. Its per-store quantities are
' held in a list of StoreWiseItemBalanceClass entries. ShoeStockMatrixClass owns a list of size
' entries, and ItemMatrixDetailClass owns four From/To range objects. Getters return what the
' setters stored, with no validation, rounding or derived values. Any totals, cross-checks or
' conversions between text and numbers are left to the code that fills and reads these objects.
Imports System.Data.SqlClient
Imports WavesControlsLib
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Reflection
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Module item_module
    Partial Public Class ItemClass

        ''' <summary>
        ''' Returns the stored Double unchanged, so a code set as 12 reads back as 12.0 and compares
        ''' equal to 12. No check rejects zero, negative or fractional values.
        ''' </summary>
        Public Property CodeforDelete As Double
            Get
                Return _codeforDelete
            End Get
            Set(ByVal value As Double)
                _codeforDelete = value
            End Set
        End Property

        ''' <summary>
        ''' The getter hands out the stored object itself, so a change made through item.Taxes.Sgst
        ''' shows in this item. The setter swaps in another object or accepts Nothing, and after
        ''' Nothing a member access through Taxes throws NullReferenceException.
        ''' </summary>
        Public Property Taxes As ItemTaxesClass
            Get
                Return _taxes
            End Get
            Set(ByVal value As ItemTaxesClass)
                _taxes = value
            End Set
        End Property

        ''' <summary>
        ''' Works like Taxes. Callers share the returned ItemRatesClass instance, so assigning one
        ''' rates object to two items links their rates until one item gets a new object.
        ''' </summary>
        Public Property Rates As ItemRatesClass
            Get
                Return _rates
            End Get
            Set(ByVal value As ItemRatesClass)
                _rates = value
            End Set
        End Property

        ''' <summary>
        ''' Same reference behaviour as Taxes and Rates. Editing item.Balances.Balance changes the
        ''' object this item holds, and the item keeps no copy to restore from.
        ''' </summary>
        Public Property Balances As ItemBalancesClass
            Get
                Return _balances
            End Get
            Set(ByVal value As ItemBalancesClass)
                _balances = value
            End Set
        End Property

        ''' <summary>
        ''' SecondType and SecondName are independent text values. Setting one does not check or
        ''' clear the other, so a type with no name, or a name with no type, is kept as given.
        ''' </summary>
        Public Property SecondType As String
            Get
                Return _secondType
            End Get
            Set(ByVal value As String)
                _secondType = value
            End Set
        End Property
        Public Property SecondName As String
            Get
                Return _secondName
            End Get
            Set(ByVal value As String)
                _secondName = value
            End Set
        End Property

        ''' <summary>
        ''' Sec1 through Sec10 are ten separate text slots with identical pass-through behaviour.
        ''' Nothing ties one slot to the next, so filling Sec3 while Sec1 and Sec2 stay unset is
        ''' allowed.
        ''' </summary>
        Public Property Sec1 As String
            Get
                Return _sec1
            End Get
            Set(ByVal value As String)
                _sec1 = value
            End Set
        End Property

        Public Property Sec2 As String
            Get
                Return _sec2
            End Get
            Set(ByVal value As String)
                _sec2 = value
            End Set
        End Property

        Public Property Sec3 As String
            Get
                Return _sec3
            End Get
            Set(ByVal value As String)
                _sec3 = value
            End Set
        End Property

        Public Property Sec4 As String
            Get
                Return _sec4
            End Get
            Set(ByVal value As String)
                _sec4 = value
            End Set
        End Property

        Public Property Sec5 As String
            Get
                Return _sec5
            End Get
            Set(ByVal value As String)
                _sec5 = value
            End Set
        End Property

        Public Property Sec6 As String
            Get
                Return _sec6
            End Get
            Set(ByVal value As String)
                _sec6 = value
            End Set
        End Property

        Public Property Sec7 As String
            Get
                Return _sec7
            End Get
            Set(ByVal value As String)
                _sec7 = value
            End Set
        End Property

        Public Property Sec8 As String
            Get
                Return _sec8
            End Get
            Set(ByVal value As String)
                _sec8 = value
            End Set
        End Property

        Public Property Sec9 As String
            Get
                Return _sec9
            End Get
            Set(ByVal value As String)
                _sec9 = value
            End Set
        End Property

        Public Property Sec10 As String
            Get
                Return _sec10
            End Get
            Set(ByVal value As String)
                _sec10 = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text with no parsing, so whatever form the caller writes is what later readers
        ''' get back.
        ''' </summary>
        Public Property Syncs As String
            Get
                Return _syncs
            End Get
            Set(ByVal value As String)
                _syncs = value
            End Set
        End Property

        ''' <summary>
        ''' Fixdis through Extra are all held as text. A caller that needs a number from one of them
        ''' must convert it itself, and text that will not parse is not caught here.
        ''' </summary>
        Public Property Fixdis As String
            Get
                Return _fixdis
            End Get
            Set(ByVal value As String)
                _fixdis = value
            End Set
        End Property

        ''' <summary>
        ''' Kept apart from Fixdis: setting either one leaves the other unchanged.
        ''' </summary>
        Public Property Fixdis1 As String
            Get
                Return _fixdis1
            End Get
            Set(ByVal value As String)
                _fixdis1 = value
            End Set
        End Property

        Public Property Salvdis As String
            Get
                Return _salvdis
            End Get
            Set(ByVal value As String)
                _salvdis = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of Salvdis and Saldis, so the three can hold conflicting values without any
        ''' error here.
        ''' </summary>
        Public Property Salvdis1 As String
            Get
                Return _salvdis1
            End Get
            Set(ByVal value As String)
                _salvdis1 = value
            End Set
        End Property

        Public Property Saldis As String
            Get
                Return _saldis
            End Get
            Set(ByVal value As String)
                _saldis = value
            End Set
        End Property

        ''' <summary>
        ''' Text, not a Double, so "5" and "5.0" are different stored values even though they
        ''' convert to the same number.
        ''' </summary>
        Public Property Onqty As String
            Get
                Return _onqty
            End Get
            Set(ByVal value As String)
                _onqty = value
            End Set
        End Property

        Public Property Salfix As String
            Get
                Return _salfix
            End Get
            Set(ByVal value As String)
                _salfix = value
            End Set
        End Property

        ''' <summary>
        ''' Stored separately from QtrSche further down, and neither value is derived from the
        ''' other.
        ''' </summary>
        Public Property Halfsche As String
            Get
                Return _halfsche
            End Get
            Set(ByVal value As String)
                _halfsche = value
            End Set
        End Property

        Public Property Purdis As String
            Get
                Return _purdis
            End Get
            Set(ByVal value As String)
                _purdis = value
            End Set
        End Property

        ''' <summary>
        ''' Deal and Free are separate text values. A deal entered without a free amount keeps Free
        ''' at its previous value.
        ''' </summary>
        Public Property Deal As String
            Get
                Return _deal
            End Get
            Set(ByVal value As String)
                _deal = value
            End Set
        End Property

        Public Property Free As String
            Get
                Return _free
            End Get
            Set(ByVal value As String)
                _free = value
            End Set
        End Property

        Public Property QtrSche As String
            Get
                Return _qtrSche
            End Get
            Set(ByVal value As String)
                _qtrSche = value
            End Set
        End Property

        ''' <summary>
        ''' Returned as stored. Any flag meaning given to particular values is decided by the
        ''' callers.
        ''' </summary>
        Public Property Bedyn As String
            Get
                Return _bedyn
            End Get
            Set(ByVal value As String)
                _bedyn = value
            End Set
        End Property

        Public Property Salexi As String
            Get
                Return _salexi
            End Get
            Set(ByVal value As String)
                _salexi = value
            End Set
        End Property

        ''' <summary>
        ''' Misc1, Misc5 and Misc6 are separate pass-through text slots with no shared rule between
        ''' them.
        ''' </summary>
        Public Property Misc1 As String
            Get
                Return _misc1
            End Get
            Set(ByVal value As String)
                _misc1 = value
            End Set
        End Property

        Public Property Misc5 As String
            Get
                Return _misc5
            End Get
            Set(ByVal value As String)
                _misc5 = value
            End Set
        End Property

        Public Property Misc6 As String
            Get
                Return _misc6
            End Get
            Set(ByVal value As String)
                _misc6 = value
            End Set
        End Property

        ''' <summary>
        ''' Plain text with no format check. The setter accepts an empty string or Nothing.
        ''' </summary>
        Public Property Rackno2 As String
            Get
                Return _rackno2
            End Get
            Set(ByVal value As String)
                _rackno2 = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. No address or path format is checked before it is kept.
        ''' </summary>
        Public Property ImgServer As String
            Get
                Return _imgServer
            End Get
            Set(ByVal value As String)
                _imgServer = value
            End Set
        End Property

        Public Property Extra As String
            Get
                Return _extra
            End Get
            Set(ByVal value As String)
                _extra = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the live list, so Add or Remove on the returned list changes this
        ''' item's store balances directly. Two entries with the same Store are not prevented, and
        ''' the setter accepts Nothing.
        ''' </summary>
        Public Property StoreBalance As List(Of StoreWiseItemBalanceClass)
            Get
                Return _StoreBalance
            End Get
            Set(ByVal value As List(Of StoreWiseItemBalanceClass))
                _StoreBalance = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' All rates start at 0. The setters store any Double, including negatives or NaN, without
    ''' checking or rounding, so a rate of 0 cannot be told apart from one never set.
    ''' </summary>
    Public Class ItemRatesClass
        ''' <summary>
        ''' The explicit zero matches the default for a Double field. Resetting a rate to 0 leaves
        ''' it in the same state as a new object.
        ''' </summary>
        Private _mrp As Double = 0
        Private _prate As Double = 0
        Private _lprate As Double = 0
        Private _ratea As Double = 0
        Private _rateb As Double = 0
        Private _ratec As Double = 0
        Private _rated As Double = 0
        Private _ratee As Double = 0
        Private _ratef As Double = 0
        Private _rateg As Double = 0
        Private _rateh As Double = 0
        Private _ratei As Double = 0

        ''' <summary>
        ''' Mrp is not compared with the other rates, so a selling rate above it is kept as given.
        ''' </summary>
        Public Property Mrp As Double
            Get
                Return _mrp
            End Get
            Set(ByVal value As Double)
                _mrp = value
            End Set
        End Property

        ''' <summary>
        ''' Prate and Lprate are kept apart. Setting Prate to 40 leaves Lprate at its old value
        ''' until it is set itself.
        ''' </summary>
        Public Property Prate As Double
            Get
                Return _prate
            End Get
            Set(ByVal value As Double)
                _prate = value
            End Set
        End Property

        ''' <summary>
        ''' No link to Prate is kept, so Lprate can be higher than, lower than or equal to it.
        ''' </summary>
        Public Property Lprate As Double
            Get
                Return _lprate
            End Get
            Set(ByVal value As Double)
                _lprate = value
            End Set
        End Property

        ''' <summary>
        ''' Ratea through Ratei are nine lettered rates with the same pass-through behaviour. This
        ''' class does not pick one over another, and a caller choosing by letter must map letters
        ''' to properties itself.
        ''' </summary>
        Public Property Ratea As Double
            Get
                Return _ratea
            End Get
            Set(ByVal value As Double)
                _ratea = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of Ratea. Setting Rateb to 90 with Ratea at 100 stores both without
        ''' comparing them.
        ''' </summary>
        Public Property Rateb As Double
            Get
                Return _rateb
            End Get
            Set(ByVal value As Double)
                _rateb = value
            End Set
        End Property

        Public Property Ratec As Double
            Get
                Return _ratec
            End Get
            Set(ByVal value As Double)
                _ratec = value
            End Set
        End Property

        Public Property Rated As Double
            Get
                Return _rated
            End Get
            Set(ByVal value As Double)
                _rated = value
            End Set
        End Property

        Public Property Ratee As Double
            Get
                Return _ratee
            End Get
            Set(ByVal value As Double)
                _ratee = value
            End Set
        End Property

        Public Property Ratef As Double
            Get
                Return _ratef
            End Get
            Set(ByVal value As Double)
                _ratef = value
            End Set
        End Property

        Public Property Rateg As Double
            Get
                Return _rateg
            End Get
            Set(ByVal value As Double)
                _rateg = value
            End Set
        End Property

        Public Property Rateh As Double
            Get
                Return _rateh
            End Get
            Set(ByVal value As Double)
                _rateh = value
            End Set
        End Property

        Public Property Ratei As Double
            Get
                Return _ratei
            End Get
            Set(ByVal value As Double)
                _ratei = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The percentages are Doubles that start at 0, and the string members start as Nothing. No
    ''' member is derived from another: setting Sgst to 9 and Cgst to 9 leaves Igst at 0 until it is
    ''' set itself.
    ''' </summary>
    Public Class ItemTaxesClass
        ''' <summary>
        ''' Taxl and Taxc are free text. No code here looks them up or checks that they match Saltax
        ''' or Purtax.
        ''' </summary>
        Private _taxl As String
        Private _saltax As Double
        Private _salinex As String
        Private _taxc As String
        Private _purtax As Double
        Private _purinex As String
        Private _gsttype As String
        Private _sgst As Double
        Private _cgst As Double
        Private _igst As Double
        Private _sgstinex As String
        Private _pgstinex As String
        Private _itemtype As String
        Private _hsn As String
        Public Property Taxl As String
            Get
                Return _taxl
            End Get
            Set(ByVal value As String)
                _taxl = value
            End Set
        End Property

        ''' <summary>
        ''' Saltax and Purtax are separate Doubles. Setting Saltax to 12 leaves Purtax at 0 on a new
        ''' object until it is set itself.
        ''' </summary>
        Public Property Saltax As Double
            Get
                Return _saltax
            End Get
            Set(ByVal value As Double)
                _saltax = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text next to the numeric Saltax. Neither value is checked against the other, so
        ''' the rate and its setting can be changed one at a time.
        ''' </summary>
        Public Property Salinex As String
            Get
                Return _salinex
            End Get
            Set(ByVal value As String)
                _salinex = value
            End Set
        End Property

        Public Property Taxc As String
            Get
                Return _taxc
            End Get
            Set(ByVal value As String)
                _taxc = value
            End Set
        End Property

        Public Property Purtax As Double
            Get
                Return _purtax
            End Get
            Set(ByVal value As Double)
                _purtax = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs with Purtax the way Salinex pairs with Saltax, with the same lack of any link
        ''' between them.
        ''' </summary>
        Public Property Purinex As String
            Get
                Return _purinex
            End Get
            Set(ByVal value As String)
                _purinex = value
            End Set
        End Property

        ''' <summary>
        ''' Not checked against the SGST, CGST or IGST values. A type can be set while all three
        ''' percentages remain 0.
        ''' </summary>
        Public Property Gsttype As String
            Get
                Return _gsttype
            End Get
            Set(ByVal value As String)
                _gsttype = value
            End Set
        End Property

        Public Property Sgst As Double
            Get
                Return _sgst
            End Get
            Set(ByVal value As Double)
                _sgst = value
            End Set
        End Property

        Public Property Cgst As Double
            Get
                Return _cgst
            End Get
            Set(ByVal value As Double)
                _cgst = value
            End Set
        End Property

        Public Property Igst As Double
            Get
                Return _igst
            End Get
            Set(ByVal value As Double)
                _igst = value
            End Set
        End Property

        ''' <summary>
        ''' Sgstinex and Pgstinex are separate text values, so changing one leaves the other as it
        ''' was.
        ''' </summary>
        Public Property Sgstinex As String
            Get
                Return _sgstinex
            End Get
            Set(ByVal value As String)
                _sgstinex = value
            End Set
        End Property

        Public Property Pgstinex As String
            Get
                Return _pgstinex
            End Get
            Set(ByVal value As String)
                _pgstinex = value
            End Set
        End Property

        ''' <summary>
        ''' Free text. It does not affect any other member of this class.
        ''' </summary>
        Public Property Itemtype As String
            Get
                Return _itemtype
            End Get
            Set(ByVal value As String)
                _itemtype = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so a code with leading zeros keeps them, which a numeric type would drop.
        ''' </summary>
        Public Property Hsn As String
            Get
                Return _hsn
            End Get
            Set(ByVal value As String)
                _hsn = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Every quantity starts at 0 and is a plain stored value. None is computed from another, so
    ''' raising Opening from 10 to 12 leaves Balance at whatever it already held.
    ''' </summary>
    Public Class ItemBalancesClass
        ''' <summary>
        ''' Numeric fields with no initializer start at 0, the default value of a Double.
        ''' </summary>
        Private _opening As Double
        Private _balance As Double
        Private _freeope As Double
        Private _freebal As Double
        Private _o_y As Double
        Private _b_y As Double
        Private _o_a As Double
        Private _o_b As Double
        Private _o_c As Double
        Private _o_d As Double
        Private _b_a As Double
        Private _b_b As Double
        Private _b_c As Double
        Private _b_d As Double
        Private _fo_a As Double
        Private _fo_b As Double
        Private _fo_c As Double
        Private _fo_d As Double
        Private _fb_a As Double
        Private _fb_b As Double
        Private _fb_c As Double
        Private _fb_d As Double
        ''' <summary>
        ''' Opening is not summed from O_a to O_d or from O_y. Each of these values is set on its
        ''' own.
        ''' </summary>
        Public Property Opening As Double
            Get
                Return _opening
            End Get
            Set(ByVal value As Double)
                _opening = value
            End Set
        End Property

        Public Property Balance As Double
            Get
                Return _balance
            End Get
            Set(ByVal value As Double)
                _balance = value
            End Set
        End Property

        ''' <summary>
        ''' The free quantities are separate fields, so a change to Freeope or Freebal does not flow
        ''' into Opening or Balance here.
        ''' </summary>
        Public Property Freeope As Double
            Get
                Return _freeope
            End Get
            Set(ByVal value As Double)
                _freeope = value
            End Set
        End Property

        Public Property Freebal As Double
            Get
                Return _freebal
            End Get
            Set(ByVal value As Double)
                _freebal = value
            End Set
        End Property

        ''' <summary>
        ''' O_y and B_y are separate stored values. Changing O_y leaves B_y unchanged.
        ''' </summary>
        Public Property O_y As Double
            Get
                Return _o_y
            End Get
            Set(ByVal value As Double)
                _o_y = value
            End Set
        End Property

        Public Property B_y As Double
            Get
                Return _b_y
            End Get
            Set(ByVal value As Double)
                _b_y = value
            End Set
        End Property

        ''' <summary>
        ''' O_a to O_d are four lettered opening values with no total kept. Setting O_a to 5 and O_b
        ''' to 3 leaves Opening unchanged rather than 8.
        ''' </summary>
        Public Property O_a As Double
            Get
                Return _o_a
            End Get
            Set(ByVal value As Double)
                _o_a = value
            End Set
        End Property

        Public Property O_b As Double
            Get
                Return _o_b
            End Get
            Set(ByVal value As Double)
                _o_b = value
            End Set
        End Property

        Public Property O_c As Double
            Get
                Return _o_c
            End Get
            Set(ByVal value As Double)
                _o_c = value
            End Set
        End Property

        Public Property O_d As Double
            Get
                Return _o_d
            End Get
            Set(ByVal value As Double)
                _o_d = value
            End Set
        End Property

        ''' <summary>
        ''' B_a to B_d mirror O_a to O_d for balances. Each is independent of its opening
        ''' counterpart and of Balance.
        ''' </summary>
        Public Property B_a As Double
            Get
                Return _b_a
            End Get
            Set(ByVal value As Double)
                _b_a = value
            End Set
        End Property

        Public Property B_b As Double
            Get
                Return _b_b
            End Get
            Set(ByVal value As Double)
                _b_b = value
            End Set
        End Property

        Public Property B_c As Double
            Get
                Return _b_c
            End Get
            Set(ByVal value As Double)
                _b_c = value
            End Set
        End Property

        Public Property B_d As Double
            Get
                Return _b_d
            End Get
            Set(ByVal value As Double)
                _b_d = value
            End Set
        End Property

        ''' <summary>
        ''' Fo_a to Fo_d are lettered free openings, kept apart from both Freeope and the O_
        ''' lettered values.
        ''' </summary>
        Public Property Fo_a As Double
            Get
                Return _fo_a
            End Get
            Set(ByVal value As Double)
                _fo_a = value
            End Set
        End Property

        Public Property Fo_b As Double
            Get
                Return _fo_b
            End Get
            Set(ByVal value As Double)
                _fo_b = value
            End Set
        End Property

        Public Property Fo_c As Double
            Get
                Return _fo_c
            End Get
            Set(ByVal value As Double)
                _fo_c = value
            End Set
        End Property

        Public Property Fo_d As Double
            Get
                Return _fo_d
            End Get
            Set(ByVal value As Double)
                _fo_d = value
            End Set
        End Property

        ''' <summary>
        ''' Fb_a to Fb_d are lettered free balances. No code here keeps them in step with Freebal or
        ''' with Fo_a to Fo_d.
        ''' </summary>
        Public Property Fb_a As Double
            Get
                Return _fb_a
            End Get
            Set(ByVal value As Double)
                _fb_a = value
            End Set
        End Property

        Public Property Fb_b As Double
            Get
                Return _fb_b
            End Get
            Set(ByVal value As Double)
                _fb_b = value
            End Set
        End Property

        Public Property Fb_c As Double
            Get
                Return _fb_c
            End Get
            Set(ByVal value As Double)
                _fb_c = value
            End Set
        End Property

        Public Property Fb_d As Double
            Get
                Return _fb_d
            End Get
            Set(ByVal value As Double)
                _fb_d = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' One entry of ItemClass.StoreBalance. Store is the only identifying member, and the four
    ''' quantities start at 0.
    ''' </summary>
    Public Class StoreWiseItemBalanceClass
        ''' <summary>
        ''' _Store has no initializer, so a new entry returns Nothing from Store until it is
        ''' assigned.
        ''' </summary>
        Private _Store As String
        Private _STO As Double
        Private _STOF As Double
        Private _STQ As Double
        Private _STF As Double

        ''' <summary>
        ''' Used as the entry's identity within StoreBalance, but uniqueness is not enforced. Code
        ''' that searches by Store gets whichever match it finds first.
        ''' </summary>
        Public Property Store As String
            Get
                Return _Store
            End Get
            Set(value As String)
                _Store = value
            End Set
        End Property

        ''' <summary>
        ''' STO and STOF are separate Doubles. A change to one does not reach the other.
        ''' </summary>
        Public Property STO As Double
            Get
                Return _STO
            End Get
            Set(value As Double)
                _STO = value
            End Set
        End Property

        Public Property STOF As Double
            Get
                Return _STOF
            End Get
            Set(value As Double)
                _STOF = value
            End Set
        End Property

        ''' <summary>
        ''' STQ and STF are stored as given, with no link to STO or STOF. An entry can show a
        ''' quantity without a matching opening.
        ''' </summary>
        Public Property STQ As Double
            Get
                Return _STQ
            End Get
            Set(value As Double)
                _STQ = value
            End Set
        End Property

        Public Property STF As Double
            Get
                Return _STF
            End Get
            Set(value As Double)
                _STF = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' These are plain public fields, so any holder can change them directly. Each new instance
    ''' gets its own empty DataTable and empty strings, so none of them is Nothing until something
    ''' assigns Nothing.
    ''' </summary>
    Public Class StockStatusReportExportArugumentType
        ''' <summary>
        ''' Each instance starts with its own empty DataTable. Assigning another table replaces the
        ''' reference, so two arguments can end up sharing one table.
        ''' </summary>
        Public _dt As DataTable = New DataTable
        ''' <summary>
        ''' Starts as String.Empty, so string methods work without a null check unless Nothing is
        ''' assigned.
        ''' </summary>
        Public _msg As String = String.Empty
        Public _filename As String = String.Empty
        Public _storename As String = String.Empty
        Public _ratename As String = String.Empty
        Public _reportType As String = String.Empty
        ''' <summary>
        ''' _sqlFilter and _sqlOrder are carried as plain text. No check is made on their content
        ''' before they are handed on.
        ''' </summary>
        Public _sqlFilter As String = String.Empty
        Public _sqlOrder As String = String.Empty
        ''' <summary>
        ''' The totals are text and carry whatever formatting was applied when they were set, so
        ''' arithmetic on them needs a conversion first.
        ''' </summary>
        Public _totalAmount As String = String.Empty
        Public _totalQty As String = String.Empty
        ''' <summary>
        ''' _title and _text1 through _text6 are independent text slots. Leaving any of them empty
        ''' is allowed.
        ''' </summary>
        Public _title As String = String.Empty
        Public _text1 As String = String.Empty
        Public _text2 As String = String.Empty
        Public _text3 As String = String.Empty
        Public _text4 As String = String.Empty
        Public _text5 As String = String.Empty
        Public _text6 As String = String.Empty
        ''' <summary>
        ''' Plain text like the other fields. A caller that expects a number here must convert it.
        ''' </summary>
        Public _open As String = String.Empty
    End Class

    ''' <summary>
    ''' Every string field starts empty, so a new row never returns Nothing from them unless Nothing
    ''' is assigned. Mrp and Total are text here, unlike the Double Mrp in ItemRatesClass.
    ''' </summary>
    Public Class ShoeStockMatrixClass
        ''' <summary>
        ''' Item code is text here, while CustomerDisplayItemClass holds ItemCode as a Double, so a
        ''' code with leading zeros survives only in this class.
        ''' </summary>
        Private _itemcode As String = String.Empty
        Public Property Itemcode As String
            Get
                Return _itemcode
            End Get
            Set(ByVal value As String)
                _itemcode = value
            End Set
        End Property
        Private _itemname As String = String.Empty
        Public Property Itemname As String
            Get
                Return _itemname
            End Get
            Set(ByVal value As String)
                _itemname = value
            End Set
        End Property
        ''' <summary>
        ''' Color is stored as given. Two rows with the same item code and different colors are
        ''' separate objects with their own SizeList.
        ''' </summary>
        Private _color As String = String.Empty
        Public Property Color As String
            Get
                Return _color
            End Get
            Set(ByVal value As String)
                _color = value
            End Set
        End Property
        Private _mrp As String = String.Empty
        Public Property Mrp As String
            Get
                Return _mrp
            End Get
            Set(ByVal value As String)
                _mrp = value
            End Set
        End Property
        ''' <summary>
        ''' Total is not computed from SizeList. Adding sizes leaves Total at its previous text
        ''' until the caller sets it.
        ''' </summary>
        Private _total As String = String.Empty
        Public Property Total As String
            Get
                Return _total
            End Get
            Set(ByVal value As String)
                _total = value
            End Set
        End Property
        ''' <summary>
        ''' Each instance gets its own list, so rows never share sizes by default. Friend limits
        ''' access to this assembly, and the setter accepts Nothing, which would remove the default
        ''' list.
        ''' </summary>
        Private _sizeList As List(Of ShoeStockMatrixSizeClass) = New List(Of ShoeStockMatrixSizeClass)
        ''' <summary>
        ''' The getter returns the live list, so adding to it changes this row's sizes directly.
        ''' </summary>
        Friend Property SizeList As List(Of ShoeStockMatrixSizeClass)
            Get
                Return _sizeList
            End Get
            Set(ByVal value As List(Of ShoeStockMatrixSizeClass))
                _sizeList = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds only the size label and carries no quantity of its own.
    ''' </summary>
    Public Class ShoeStockMatrixSizeClass
        ''' <summary>
        ''' Starts empty and accepts any text. Duplicate sizes within one SizeList are not
        ''' prevented.
        ''' </summary>
        Private _size As String = String.Empty
        Public Property Size As String
            Get
                Return _size
            End Get
            Set(ByVal value As String)
                _size = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each range below starts as its own new From/To object, so callers can set Sph.From without a
    ''' null check. Editing one range never changes another unless the same object is assigned to
    ''' two of them.
    ''' </summary>
    Public Class ItemMatrixDetailClass
        ''' <summary>
        ''' PowerRequired, Type and Eye are unchecked text. Any value, including an empty string, is
        ''' kept.
        ''' </summary>
        Private _powerRequired As String = String.Empty
        Public Property PowerRequired As String
            Get
                Return _powerRequired
            End Get
            Set(ByVal value As String)
                _powerRequired = value
            End Set
        End Property
        Private _type As String = String.Empty
        Public Property Type As String
            Get
                Return _type
            End Get
            Set(ByVal value As String)
                _type = value
            End Set
        End Property
        ''' <summary>
        ''' Stored without restriction to any fixed set of values.
        ''' </summary>
        Private _eye As String = String.Empty
        Public Property Eye As String
            Get
                Return _eye
            End Get
            Set(ByVal value As String)
                _eye = value
            End Set
        End Property
        ''' <summary>
        ''' The setter also accepts Nothing, which discards the default range object, and a later
        ''' Sph.From then throws NullReferenceException.
        ''' </summary>
        Private _sph As ItemMatrixDetailFromToClass = New ItemMatrixDetailFromToClass
        Public Property Sph As ItemMatrixDetailFromToClass
            Get
                Return _sph
            End Get
            Set(ByVal value As ItemMatrixDetailFromToClass)
                _sph = value
            End Set
        End Property
        ''' <summary>
        ''' Cyl, Axis and Addition follow the same rule as Sph: each starts as its own object, and
        ''' each can be replaced or set to Nothing independently.
        ''' </summary>
        Private _cyl As ItemMatrixDetailFromToClass = New ItemMatrixDetailFromToClass
        Public Property Cyl As ItemMatrixDetailFromToClass
            Get
                Return _cyl
            End Get
            Set(ByVal value As ItemMatrixDetailFromToClass)
                _cyl = value
            End Set
        End Property
        Private _axis As ItemMatrixDetailFromToClass = New ItemMatrixDetailFromToClass
        Public Property Axis As ItemMatrixDetailFromToClass
            Get
                Return _axis
            End Get
            Set(ByVal value As ItemMatrixDetailFromToClass)
                _axis = value
            End Set
        End Property
        Private _addition As ItemMatrixDetailFromToClass = New ItemMatrixDetailFromToClass
        Public Property Addition As ItemMatrixDetailFromToClass
            Get
                Return _addition
            End Get
            Set(ByVal value As ItemMatrixDetailFromToClass)
                _addition = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' From and To are unparsed text and no order between them is enforced, so From "+2.00" with To
    ''' "-2.00" is stored as given.
    ''' </summary>
    Public Class ItemMatrixDetailFromToClass
        ''' <summary>
        ''' Starts as String.Empty, so an unset bound reads as empty text rather than Nothing.
        ''' </summary>
        Private _from As String = String.Empty
        Public Property From As String
            Get
                Return _from
            End Get
            Set(ByVal value As String)
                _from = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty like _from. A range with only From set reads To as empty text.
        ''' </summary>
        Private _to As String = String.Empty
        ''' <summary>
        ''' Bracketed because To is a Visual Basic keyword. After a dot, callers can write .To
        ''' without the brackets.
        ''' </summary>
        Public Property [To] As String
            Get
                Return _to
            End Get
            Set(ByVal value As String)
                _to = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Sno and ItemCode are Doubles that start at 0, the strings start empty, and both flags start
    ''' False.
    ''' </summary>
    Public Class CustomerDisplayItemClass
        ''' <summary>
        ''' Sno and ItemCode are Doubles, so a code such as "007" kept elsewhere as text loses its
        ''' leading zeros when stored here.
        ''' </summary>
        Private _sno As Double = 0
        Private _itemCode As Double = 0

        ''' <summary>
        ''' Image, ProductName and ItemSize start as empty text and are stored as given, with no
        ''' link between them.
        ''' </summary>
        Private _image As String = String.Empty
        Private _productName As String = String.Empty
        Private _itemSize As String = String.Empty
        ''' <summary>
        ''' ItemQty is text while rate and amount are numbers. ItemAmount is not derived here, so a
        ''' rate of 50 with a quantity of "2" still needs ItemAmount set to 100 by the caller.
        ''' </summary>
        Private _itemQty As String = String.Empty
        Private _itemRate As Double = 0
        Private _itemAmount As Double = 0
        ''' <summary>
        ''' IsDeleted and IsCanceled are independent, and setting one neither sets nor clears the
        ''' other.
        ''' </summary>
        Private _isDeleted As Boolean = False
        Private _isCanceled As Boolean = False

        ''' <summary>
        ''' Not kept unique or sequential by this class. Two lines can carry the same Sno.
        ''' </summary>
        Public Property Sno As Double
            Get
                Return _sno
            End Get
            Set(value As Double)
                _sno = value
            End Set
        End Property

        Public Property Image As String
            Get
                Return _image
            End Get
            Set(value As String)
                _image = value
            End Set
        End Property

        Public Property ProductName As String
            Get
                Return _productName
            End Get
            Set(value As String)
                _productName = value
            End Set
        End Property

        Public Property ItemSize As String
            Get
                Return _itemSize
            End Get
            Set(value As String)
                _itemSize = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text, so a quantity of "1.5" is kept exactly as written, and parsing it is up
        ''' to the caller.
        ''' </summary>
        Public Property ItemQty As String
            Get
                Return _itemQty
            End Get
            Set(value As String)
                _itemQty = value
            End Set
        End Property

        Public Property ItemRate As Double
            Get
                Return _itemRate
            End Get
            Set(value As Double)
                _itemRate = value
            End Set
        End Property

        ''' <summary>
        ''' ItemAmount is a plain stored Double. Changing ItemRate afterwards leaves it at its
        ''' earlier value.
        ''' </summary>
        Public Property ItemAmount As Double
            Get
                Return _itemAmount
            End Get
            Set(value As Double)
                _itemAmount = value
            End Set
        End Property

        ''' <summary>
        ''' ItemCode is numeric here, while ShoeStockMatrixClass holds the item code as text. Moving
        ''' a code between the two classes needs a conversion.
        ''' </summary>
        Public Property ItemCode As Double
            Get
                Return _itemCode
            End Get
            Set(value As Double)
                _itemCode = value
            End Set
        End Property

        ''' <summary>
        ''' Setting IsDeleted does not clear the other fields, so a deleted line still holds its
        ''' amounts.
        ''' </summary>
        Public Property IsDeleted As Boolean
            Get
                Return _isDeleted
            End Get
            Set(value As Boolean)
                _isDeleted = value
            End Set
        End Property

        Public Property IsCanceled As Boolean
            Get
                Return _isCanceled
            End Get
            Set(value As Boolean)
                _isCanceled = value
            End Set
        End Property
    End Class
End Module
