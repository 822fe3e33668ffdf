' Defines the in-memory shapes for transaction data: a line-item class whose properties, together
' with its quantity, discount, tax and excise child objects, carry one property for each column
' named in DisField_ListString; a payment-mode entry; three argument holders; ledger and GST
' voucher entries; and a generator of random identifiers. In the data classes every property is a
' plain get/set over a private field. No data-class member computes, checks or links one figure to
' another, so the code that fills these objects owns all arithmetic and consistency. A line item
' creates its four child objects when it is constructed and hands them out by reference.
' UniqueRandomString is the one class with behaviour: its instances share one locked Random, and
' each instance keeps its own history of the bodies it has issued.
Imports System.Data.SqlClient
Imports System.Management
Imports System.Text
Imports Newtonsoft.Json
Imports CaldaTro
Partial Module transactionmodule
    ''' <summary>
    ''' One sales or purchase line item. Its own fields are plain values, and quantity, discount,
    ''' tax and excise figures sit in child objects. No property checks or computes anything, so
    ''' whoever fills the object keeps the figures consistent.
    ''' </summary>
    Public Class DisTransactionClass
        ''' <summary>
        ''' String fields start as String.Empty rather than Nothing, so an unset text field reads as
        ''' empty text. The setter still accepts Nothing and will store it.
        ''' </summary>
        Private _unid As String = String.Empty
        ''' <summary>
        ''' Every property in this class is a plain get/set over its backing field. The getter
        ''' returns exactly what the setter last stored, with no trimming, case change, range check
        ''' or change notification, so any rule about a value has to be applied by the code that
        ''' assigns it.
        ''' </summary>
        Public Property Unid() As String
            Get
                Return _unid
            End Get
            Set(ByVal value As String)
                _unid = value
            End Set
        End Property

        Private _flg As String = String.Empty
        ''' <summary>
        ''' Flg holds the flg column. Like every String property here, it takes text of any length,
        ''' because no limit is applied on the way in.
        ''' </summary>
        Public Property Flg() As String
            Get
                Return _flg
            End Get
            Set(ByVal value As String)
                _flg = value
            End Set
        End Property

        ''' <summary>
        ''' Flag and Flg are separate fields, and setting one leaves the other unchanged.
        ''' </summary>
        Private _flag As String = String.Empty
        Public Property Flag() As String
            Get
                Return _flag
            End Get
            Set(ByVal value As String)
                _flag = value
            End Set
        End Property

        Private _vcn As String = String.Empty
        ''' <summary>
        ''' Vcn also exists on PayModesClass and GstAccountVoucherClass, and as ArgumentType._Vcn.
        ''' Each is its own field in its own object, so filling one copies nothing into the others.
        ''' </summary>
        Public Property Vcn() As String
            Get
                Return _vcn
            End Get
            Set(ByVal value As String)
                _vcn = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets are needed because Date is a Visual Basic keyword. The value is plain text,
        ''' and no format or parse check is done.
        ''' </summary>
        Private _date As String = String.Empty
        ''' <summary>
        ''' Only the declaration needs the brackets. After a dot the keyword is allowed as a member
        ''' name, so callers can write item.Date.
        ''' </summary>
        Public Property [Date]() As String
            Get
                Return _date
            End Get
            Set(ByVal value As String)
                _date = value
            End Set
        End Property

        ''' <summary>
        ''' Voucher is a Double. Whole numbers stay exact only up to 2^53 (9,007,199,254,740,992),
        ''' and fractional values are accepted.
        ''' </summary>
        Private _voucher As Double = 0
        ''' <summary>
        ''' GetVoucherNo and GetVoucherNo_Pend in the first file also return Double, so a number
        ''' they hand out can be stored here with no conversion or rounding step.
        ''' </summary>
        Public Property Voucher() As Double
            Get
                Return _voucher
            End Get
            Set(ByVal value As Double)
                _voucher = value
            End Set
        End Property

        Private _codep As String = String.Empty
        ''' <summary>
        ''' Codep is text, so leading zeros and letters in a code are kept as typed. PayModesClass
        ''' has a Codep of its own that is not linked to this one.
        ''' </summary>
        Public Property Codep() As String
            Get
                Return _codep
            End Get
            Set(ByVal value As String)
                _codep = value
            End Set
        End Property

        ''' <summary>
        ''' Code is numeric while Codep is text. The two are independent fields.
        ''' </summary>
        Private _code As Double = 0
        ''' <summary>
        ''' Because Code is a Double, a code typed as 0042 is held as 42 and loses its leading
        ''' zeros. Only the text Codep can keep that form.
        ''' </summary>
        Public Property Code() As Double
            Get
                Return _code
            End Get
            Set(ByVal value As Double)
                _code = value
            End Set
        End Property

        Private _pack As Double = 0
        ''' <summary>
        ''' Numeric properties here start at 0, which is also a legal stored value, so a Pack of 0
        ''' cannot tell an unset field from one deliberately set to zero.
        ''' </summary>
        Public Property Pack() As Double
            Get
                Return _pack
            End Get
            Set(ByVal value As Double)
                _pack = value
            End Set
        End Property

        Private _ssex As Double = 0
        ''' <summary>
        ''' Ssex is a Double like Pack and follows the same rule: nothing marks whether it has been
        ''' assigned.
        ''' </summary>
        Public Property Ssex() As Double
            Get
                Return _ssex
            End Get
            Set(ByVal value As Double)
                _ssex = value
            End Set
        End Property

        Private _nera As String = String.Empty
        Public Property Nera() As String
            Get
                Return _nera
            End Get
            Set(ByVal value As String)
                _nera = value
            End Set
        End Property

        ''' <summary>
        ''' The child object is created with the line item, so callers can write Quantity.Qty
        ''' without a null check. Assigning Nothing through the setter removes that guarantee.
        ''' </summary>
        Private _quantity As New DisTransactionQuantityClass()
        ''' <summary>
        ''' The setter keeps the reference it is given, not a copy. Assigning one quantity object to
        ''' two line items makes them share it, and a change made through either shows in both.
        ''' </summary>
        Public Property Quantity() As DisTransactionQuantityClass
            Get
                ' The getter returns the live child object, so item.Quantity.Qty = 5 writes
                ' straight into this line item without calling any setter on the outer class.
                Return _quantity
            End Get
            Set(ByVal value As DisTransactionQuantityClass)
                _quantity = value
            End Set
        End Property

        Private _sed As Double = 0
        Public Property Sed() As Double
            Get
                Return _sed
            End Get
            Set(ByVal value As Double)
                _sed = value
            End Set
        End Property

        Private _mrp As Double = 0
        ''' <summary>
        ''' Mrp, Rate, Lprate and Sfrate are independent Doubles. Nothing here keeps Rate at or
        ''' below Mrp or relates the other rates to Rate, so a Rate of 120 beside an Mrp of 100 is
        ''' stored as is.
        ''' </summary>
        Public Property Mrp() As Double
            Get
                Return _mrp
            End Get
            Set(ByVal value As Double)
                _mrp = value
            End Set
        End Property

        Private _rate As Double = 0
        Public Property Rate() As Double
            Get
                Return _rate
            End Get
            Set(ByVal value As Double)
                _rate = value
            End Set
        End Property

        Private _lprate As Double = 0
        Public Property Lprate() As Double
            Get
                Return _lprate
            End Get
            Set(ByVal value As Double)
                _lprate = value
            End Set
        End Property

        Private _sfrate As Double = 0
        Public Property Sfrate() As Double
            Get
                Return _sfrate
            End Get
            Set(ByVal value As Double)
                _sfrate = value
            End Set
        End Property

        ''' <summary>
        ''' Created up front for the same reason as Quantity, so Discount.Disc1 can be set straight
        ''' away.
        ''' </summary>
        Private _discount As New DisTransactionDiscountClass()
        ''' <summary>
        ''' Discount follows the same reference rule as Quantity. The setter stores whatever
        ''' reference it receives, Nothing included, and after Nothing is stored, reading
        ''' Discount.Disc1 raises a NullReferenceException.
        ''' </summary>
        Public Property Discount() As DisTransactionDiscountClass
            Get
                Return _discount
            End Get
            Set(ByVal value As DisTransactionDiscountClass)
                _discount = value
            End Set
        End Property

        Private _othexp As String = String.Empty
        ''' <summary>
        ''' In DisField_ListString the othexp column sits among the discount columns, between
        ''' vdisamo and addis. Here, though, Othexp is declared on the line item rather than in
        ''' Discount, and it is text rather than a Double.
        ''' </summary>
        Public Property Othexp() As String
            Get
                Return _othexp
            End Get
            Set(ByVal value As String)
                _othexp = value
            End Set
        End Property

        Private _batch As String = String.Empty
        ''' <summary>
        ''' Batch is text with no format rule, so "B01" and "b01" are two different batches to an
        ''' ordinal comparison.
        ''' </summary>
        Public Property Batch() As String
            Get
                Return _batch
            End Get
            Set(ByVal value As String)
                _batch = value
            End Set
        End Property

        ''' <summary>
        ''' Exp and Mfd hold text as given. Nothing here parses them or checks their order.
        ''' </summary>
        Private _exp As String = String.Empty
        Public Property Exp() As String
            Get
                Return _exp
            End Get
            Set(ByVal value As String)
                _exp = value
            End Set
        End Property

        Private _mfd As String = String.Empty
        Public Property Mfd() As String
            Get
                Return _mfd
            End Get
            Set(ByVal value As String)
                _mfd = value
            End Set
        End Property

        Private _mfrmisc1 As String = String.Empty
        ''' <summary>
        ''' Mfrmisc1 is free text and has no tie to Mfritem below, despite the shared prefix.
        ''' </summary>
        Public Property Mfrmisc1() As String
            Get
                Return _mfrmisc1
            End Get
            Set(ByVal value As String)
                _mfrmisc1 = value
            End Set
        End Property

        ''' <summary>
        ''' Created up front like Quantity and Discount.
        ''' </summary>
        Private _taxes As New DisTransactionTaxesClass()
        ''' <summary>
        ''' Taxes works like Quantity and Discount: one object per line item, returned by reference
        ''' and replaceable through the setter.
        ''' </summary>
        Public Property Taxes() As DisTransactionTaxesClass
            Get
                Return _taxes
            End Get
            Set(ByVal value As DisTransactionTaxesClass)
                _taxes = value
            End Set
        End Property

        ''' <summary>
        ''' Created up front like the other child objects.
        ''' </summary>
        Private _exciseDuty As New DisTransactionExciseDutyClass()
        ''' <summary>
        ''' ExciseDuty is declared straight after Taxes, while in DisField_ListString the excise
        ''' columns come later, after addd. Property order here does not follow column order.
        ''' </summary>
        Public Property ExciseDuty() As DisTransactionExciseDutyClass
            Get
                Return _exciseDuty
            End Get
            Set(ByVal value As DisTransactionExciseDutyClass)
                _exciseDuty = value
            End Set
        End Property

        ''' <summary>
        ''' Rate_qty and Rate_qty_dis are stored values, not derived from Rate, Quantity or
        ''' Discount. A change to those does not update them.
        ''' </summary>
        Private _rate_qty As Double = 0
        ''' <summary>
        ''' With Rate 50 and Qty 4, Rate_qty stays 0 until the caller stores 200 itself. It still
        ''' holds 200 if Qty later changes to 5.
        ''' </summary>
        Public Property Rate_qty() As Double
            Get
                Return _rate_qty
            End Get
            Set(ByVal value As Double)
                _rate_qty = value
            End Set
        End Property

        Private _rate_qty_dis As Double = 0
        ''' <summary>
        ''' Rate_qty_dis is stored on its own as well. Nothing here subtracts the Discount amounts
        ''' from Rate_qty to produce it.
        ''' </summary>
        Public Property Rate_qty_dis() As Double
            Get
                Return _rate_qty_dis
            End Get
            Set(ByVal value As Double)
                _rate_qty_dis = value
            End Set
        End Property

        ''' <summary>
        ''' Amount is not computed from Rate, quantity, discount or tax. It holds whatever the
        ''' caller last assigned.
        ''' </summary>
        Private _amount As Double = 0
        Public Property Amount() As Double
            Get
                Return _amount
            End Get
            Set(ByVal value As Double)
                _amount = value
            End Set
        End Property

        ''' <summary>
        ''' Ammmount is a separate field from Amount, and neither setter touches the other.
        ''' </summary>
        Private _ammmount As Double = 0
        Public Property Ammmount() As Double
            Get
                Return _ammmount
            End Get
            Set(ByVal value As Double)
                _ammmount = value
            End Set
        End Property

        Private _misc1 As String = String.Empty
        ''' <summary>
        ''' Misc1 to Misc3 are text here, while ArgumentType._Misc1 is a Double. The shared name
        ''' carries no shared type or value.
        ''' </summary>
        Public Property Misc1() As String
            Get
                Return _misc1
            End Get
            Set(ByVal value As String)
                _misc1 = value
            End Set
        End Property

        Private _misc2 As String = String.Empty
        Public Property Misc2() As String
            Get
                Return _misc2
            End Get
            Set(ByVal value As String)
                _misc2 = value
            End Set
        End Property

        Private _misc3 As String = String.Empty
        Public Property Misc3() As String
            Get
                Return _misc3
            End Get
            Set(ByVal value As String)
                _misc3 = value
            End Set
        End Property

        Private _mfritem As String = String.Empty
        Public Property Mfritem() As String
            Get
                Return _mfritem
            End Get
            Set(ByVal value As String)
                _mfritem = value
            End Set
        End Property

        Private _godwon As String = String.Empty
        ''' <summary>
        ''' Godwon is spelled the same as the godwon column in DisField_ListString, so the two names
        ''' match. A renamed property would no longer match that column name.
        ''' </summary>
        Public Property Godwon() As String
            Get
                Return _godwon
            End Get
            Set(ByVal value As String)
                _godwon = value
            End Set
        End Property

        Private _clmamt As Double = 0
        ''' <summary>
        ''' Clmamt and Clmqty are stored apart from Amount and Quantity.Qty and are not checked
        ''' against them, so a Clmqty above Qty is accepted.
        ''' </summary>
        Public Property Clmamt() As Double
            Get
                Return _clmamt
            End Get
            Set(ByVal value As Double)
                _clmamt = value
            End Set
        End Property

        Private _clmqty As Double = 0
        Public Property Clmqty() As Double
            Get
                Return _clmqty
            End Get
            Set(ByVal value As Double)
                _clmqty = value
            End Set
        End Property

        Private _rem1 As String = String.Empty
        ''' <summary>
        ''' Rem1 to Rem8 are eight separate properties, not an array, so code that walks them has to
        ''' name each one.
        ''' </summary>
        Public Property Rem1() As String
            Get
                Return _rem1
            End Get
            Set(ByVal value As String)
                _rem1 = value
            End Set
        End Property

        Private _rem2 As String = String.Empty
        Public Property Rem2() As String
            Get
                Return _rem2
            End Get
            Set(ByVal value As String)
                _rem2 = value
            End Set
        End Property

        Private _rem3 As String = String.Empty
        Public Property Rem3() As String
            Get
                Return _rem3
            End Get
            Set(ByVal value As String)
                _rem3 = value
            End Set
        End Property

        Private _rem4 As String = String.Empty
        Public Property Rem4() As String
            Get
                Return _rem4
            End Get
            Set(ByVal value As String)
                _rem4 = value
            End Set
        End Property

        Private _rem5 As String = String.Empty
        Public Property Rem5() As String
            Get
                Return _rem5
            End Get
            Set(ByVal value As String)
                _rem5 = value
            End Set
        End Property

        Private _rem6 As String = String.Empty
        Public Property Rem6() As String
            Get
                Return _rem6
            End Get
            Set(ByVal value As String)
                _rem6 = value
            End Set
        End Property

        Private _rem7 As String = String.Empty
        Public Property Rem7() As String
            Get
                Return _rem7
            End Get
            Set(ByVal value As String)
                _rem7 = value
            End Set
        End Property

        Private _rem8 As String = String.Empty
        Public Property Rem8() As String
            Get
                Return _rem8
            End Get
            Set(ByVal value As String)
                _rem8 = value
            End Set
        End Property

        Private _sph As String = String.Empty
        ''' <summary>
        ''' Sph, Cyl, Axis and Addd are text, so a value such as "-1.25" keeps its sign and trailing
        ''' zero exactly as typed and is never parsed as a number here.
        ''' </summary>
        Public Property Sph() As String
            Get
                Return _sph
            End Get
            Set(ByVal value As String)
                _sph = value
            End Set
        End Property

        Private _cyl As String = String.Empty
        Public Property Cyl() As String
            Get
                Return _cyl
            End Get
            Set(ByVal value As String)
                _cyl = value
            End Set
        End Property

        Private _axis As String = String.Empty
        Public Property Axis() As String
            Get
                Return _axis
            End Get
            Set(ByVal value As String)
                _axis = value
            End Set
        End Property

        Private _addd As String = String.Empty
        Public Property Addd() As String
            Get
                Return _addd
            End Get
            Set(ByVal value As String)
                _addd = value
            End Set
        End Property

        Private _mr As String = String.Empty
        ''' <summary>
        ''' Mr, Area, Rout, Asm and Rsm are free text, with no lookup or check against any list.
        ''' </summary>
        Public Property Mr() As String
            Get
                Return _mr
            End Get
            Set(ByVal value As String)
                _mr = value
            End Set
        End Property

        Private _area As String = String.Empty
        Public Property Area() As String
            Get
                Return _area
            End Get
            Set(ByVal value As String)
                _area = value
            End Set
        End Property

        Private _rout As String = String.Empty
        Public Property Rout() As String
            Get
                Return _rout
            End Get
            Set(ByVal value As String)
                _rout = value
            End Set
        End Property

        Private _asm As String = String.Empty
        Public Property Asm() As String
            Get
                Return _asm
            End Get
            Set(ByVal value As String)
                _asm = value
            End Set
        End Property

        Private _rsm As String = String.Empty
        Public Property Rsm() As String
            Get
                Return _rsm
            End Get
            Set(ByVal value As String)
                _rsm = value
            End Set
        End Property

        Private _misc4 As String = String.Empty
        ''' <summary>
        ''' Misc4 and Misc5 are text fields like Misc1 to Misc3. They sit further down, matching
        ''' their later place in DisField_ListString.
        ''' </summary>
        Public Property Misc4() As String
            Get
                Return _misc4
            End Get
            Set(ByVal value As String)
                _misc4 = value
            End Set
        End Property

        Private _misc5 As String = String.Empty
        Public Property Misc5() As String
            Get
                Return _misc5
            End Get
            Set(ByVal value As String)
                _misc5 = value
            End Set
        End Property

        Private _ceby As String = String.Empty
        ''' <summary>
        ''' The audit fields Ceby, Cedt, Cmby and Cmdt are text, and this class never sets them, so
        ''' a new line item carries empty audit values until the caller fills them.
        ''' </summary>
        Public Property Ceby() As String
            Get
                Return _ceby
            End Get
            Set(ByVal value As String)
                _ceby = value
            End Set
        End Property

        Private _cedt As String = String.Empty
        ''' <summary>
        ''' Cedt is text, not a Date, so a date written here keeps whatever format the caller used
        ''' and is not checked.
        ''' </summary>
        Public Property Cedt() As String
            Get
                Return _cedt
            End Get
            Set(ByVal value As String)
                _cedt = value
            End Set
        End Property

        Private _cmby As String = String.Empty
        Public Property Cmby() As String
            Get
                Return _cmby
            End Get
            Set(ByVal value As String)
                _cmby = value
            End Set
        End Property

        Private _cmdt As String = String.Empty
        Public Property Cmdt() As String
            Get
                Return _cmdt
            End Get
            Set(ByVal value As String)
                _cmdt = value
            End Set
        End Property

        Private _uncheck As String = String.Empty
        ''' <summary>
        ''' Uncheck and Isbachat are strings, not Booleans, so any test on them is a text
        ''' comparison. An unset value reads as empty text rather than False.
        ''' </summary>
        Public Property Uncheck() As String
            Get
                Return _uncheck
            End Get
            Set(ByVal value As String)
                _uncheck = value
            End Set
        End Property

        Private _mtype As String = String.Empty
        ''' <summary>
        ''' Mtype is free text. Nothing checks it against the type-code lists, such as
        ''' SalesIssue_MdisTypes, in the first file.
        ''' </summary>
        Public Property Mtype() As String
            Get
                Return _mtype
            End Get
            Set(ByVal value As String)
                _mtype = value
            End Set
        End Property

        Private _isbachat As String = String.Empty
        Public Property Isbachat() As String
            Get
                Return _isbachat
            End Get
            Set(ByVal value As String)
                _isbachat = value
            End Set
        End Property

        Private _cardno As String = String.Empty
        ''' <summary>
        ''' Cardno is text, so leading zeros in a card number survive.
        ''' </summary>
        Public Property Cardno() As String
            Get
                Return _cardno
            End Get
            Set(ByVal value As String)
                _cardno = value
            End Set
        End Property

        Private _challan As String = String.Empty
        ''' <summary>
        ''' Challan is text and independent of the numeric Voucher. Setting one leaves the other
        ''' unchanged.
        ''' </summary>
        Public Property Challan() As String
            Get
                Return _challan
            End Get
            Set(ByVal value As String)
                _challan = value
            End Set
        End Property

        ''' <summary>
        ''' Brackets are needed because CDate is a Visual Basic conversion keyword. The value is
        ''' text, like Date.
        ''' </summary>
        Private _cdate As String = String.Empty
        ''' <summary>
        ''' Outside its declaration the property is written as item.Cdate. Like [Date] it is text,
        ''' and no order between the two dates is checked.
        ''' </summary>
        Public Property [Cdate]() As String
            Get
                Return _cdate
            End Get
            Set(ByVal value As String)
                _cdate = value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Quantity figures for one line item. Every numeric field starts at 0, and nothing rejects
    ''' negative or fractional values.
    ''' </summary>
    Public Class DisTransactionQuantityClass
        Private _qty As Double = 0
        Public Property Qty() As Double
            Get
                Return _qty
            End Get
            Set(ByVal value As Double)
                _qty = value
            End Set
        End Property

        ''' <summary>
        ''' Free is kept apart from Qty, and no total of the two is held here.
        ''' </summary>
        Private _free As Double = 0
        Public Property Free() As Double
            Get
                Return _free
            End Get
            Set(ByVal value As Double)
                _free = value
            End Set
        End Property

        Private _wtQty As Double = 0
        ''' <summary>
        ''' WtQty, HtQty and LnQty are stored apart from Qty. Nothing multiplies or converts them
        ''' into Qty, so setting WtQty to 12.5 leaves Qty untouched.
        ''' </summary>
        Public Property WtQty() As Double
            Get
                Return _wtQty
            End Get
            Set(ByVal value As Double)
                _wtQty = value
            End Set
        End Property

        Private _htQty As Double = 0
        Public Property HtQty() As Double
            Get
                Return _htQty
            End Get
            Set(ByVal value As Double)
                _htQty = value
            End Set
        End Property

        Private _lnQty As Double = 0
        Public Property LnQty() As Double
            Get
                Return _lnQty
            End Get
            Set(ByVal value As Double)
                _lnQty = value
            End Set
        End Property


        Private _pcsQty As Double = 0
        ''' <summary>
        ''' PcsQty is a separate count as well, not derived from Qty or from the line item's Pack.
        ''' </summary>
        Public Property PcsQty() As Double
            Get
                Return _pcsQty
            End Get
            Set(ByVal value As Double)
                _pcsQty = value
            End Set
        End Property

        ''' <summary>
        ''' QtyOnUnit is text while the other quantities are Double, so it is not summed or
        ''' converted along with them.
        ''' </summary>
        Private _qtyOnUnit As String = String.Empty
        Public Property QtyOnUnit() As String
            Get
                Return _qtyOnUnit
            End Get
            Set(ByVal value As String)
                _qtyOnUnit = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Discount figures for one line item. Each rate and its amount, such as Disc1 and Discamo1,
    ''' are separate stored values. Changing one never recalculates the other, so both must be set
    ''' together.
    ''' </summary>
    Public Class DisTransactionDiscountClass
        Private _disc1 As Double = 0
        ''' <summary>
        ''' Setting Disc1 to 10 leaves Discamo1 at whatever it already held, which is 0 on a new
        ''' object. The caller has to store the matching amount and redo it whenever Disc1 changes.
        ''' </summary>
        Public Property Disc1() As Double
            Get
                Return _disc1
            End Get
            Set(ByVal value As Double)
                _disc1 = value
            End Set
        End Property

        Private _discamo1 As Double = 0
        Public Property Discamo1() As Double
            Get
                Return _discamo1
            End Get
            Set(ByVal value As Double)
                _discamo1 = value
            End Set
        End Property

        Private _disc2 As Double = 0
        ''' <summary>
        ''' Disc2 and Discamo2 form a second pair under the same rule. Nothing here applies Disc2
        ''' after Disc1 or adds the two amounts together.
        ''' </summary>
        Public Property Disc2() As Double
            Get
                Return _disc2
            End Get
            Set(ByVal value As Double)
                _disc2 = value
            End Set
        End Property

        Private _discamo2 As Double = 0
        Public Property Discamo2() As Double
            Get
                Return _discamo2
            End Get
            Set(ByVal value As Double)
                _discamo2 = value
            End Set
        End Property

        ''' <summary>
        ''' Svdis and Svdis1 are independent fields, as are VdisT1 and VdisT2.
        ''' </summary>
        Private _svdis As Double = 0
        Public Property Svdis() As Double
            Get
                Return _svdis
            End Get
            Set(ByVal value As Double)
                _svdis = value
            End Set
        End Property

        Private _vdisT1 As String = String.Empty
        ''' <summary>
        ''' VdisT1 and VdisT2 are text, while Svdis, Svdis1 and Vdisamo are Doubles, so the type
        ''' differs member by member within this group.
        ''' </summary>
        Public Property VdisT1() As String
            Get
                Return _vdisT1
            End Get
            Set(ByVal value As String)
                _vdisT1 = value
            End Set
        End Property

        Private _vdisT2 As String = String.Empty
        Public Property VdisT2() As String
            Get
                Return _vdisT2
            End Get
            Set(ByVal value As String)
                _vdisT2 = value
            End Set
        End Property

        Private _svdis1 As Double = 0
        Public Property Svdis1() As Double
            Get
                Return _svdis1
            End Get
            Set(ByVal value As Double)
                _svdis1 = value
            End Set
        End Property

        Private _vdisamo As Double = 0
        Public Property Vdisamo() As Double
            Get
                Return _vdisamo
            End Get
            Set(ByVal value As Double)
                _vdisamo = value
            End Set
        End Property

        Private _addis As Double = 0
        ''' <summary>
        ''' Addis starts at 0 like every numeric field here, so an unset Addis looks the same as one
        ''' set to zero.
        ''' </summary>
        Public Property Addis() As Double
            Get
                Return _addis
            End Get
            Set(ByVal value As Double)
                _addis = value
            End Set
        End Property

        ''' <summary>
        ''' Addis/Addisamo and Bddis/Bddisamo follow the same pattern, with no link between the
        ''' figure and its amount.
        ''' </summary>
        Private _bddis As Double = 0
        Public Property Bddis() As Double
            Get
                Return _bddis
            End Get
            Set(ByVal value As Double)
                _bddis = value
            End Set
        End Property

        Private _addisamo As Double = 0
        Public Property Addisamo() As Double
            Get
                Return _addisamo
            End Get
            Set(ByVal value As Double)
                _addisamo = value
            End Set
        End Property

        Private _bddisamo As Double = 0
        Public Property Bddisamo() As Double
            Get
                Return _bddisamo
            End Get
            Set(ByVal value As Double)
                _bddisamo = value
            End Set
        End Property

        Private _abcsamo As Double = 0
        ''' <summary>
        ''' Abcsamo is an amount with no matching rate property in this class.
        ''' </summary>
        Public Property Abcsamo() As Double
            Get
                Return _abcsamo
            End Get
            Set(ByVal value As Double)
                _abcsamo = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Tax figures for one line item. Each rate and amount pair, such as Igstp and Igstt, is stored
    ''' independently, and nothing here keeps them in step.
    ''' </summary>
    Public Class DisTransactionTaxesClass
        Private _ssta As Double = 0
        ''' <summary>
        ''' Ssta and Sstaamo are stored separately, and the text field Tax is declared between them.
        ''' </summary>
        Public Property Ssta() As Double
            Get
                Return _ssta
            End Get
            Set(ByVal value As Double)
                _ssta = value
            End Set
        End Property

        ''' <summary>
        ''' Tax is text while the other tax fields are Double.
        ''' </summary>
        Private _tax As String = String.Empty
        Public Property Tax() As String
            Get
                Return _tax
            End Get
            Set(ByVal value As String)
                _tax = value
            End Set
        End Property

        Private _sstaamo As Double = 0
        Public Property Sstaamo() As Double
            Get
                Return _sstaamo
            End Get
            Set(ByVal value As Double)
                _sstaamo = value
            End Set
        End Property

        Private _igstt As Double = 0
        ''' <summary>
        ''' Nothing here stops IGST and SGST/CGST figures from being set on the same line. With
        ''' Sgstp and Cgstp at 9 each, Igstp can still hold 18, and all three are kept.
        ''' </summary>
        Public Property Igstt() As Double
            Get
                Return _igstt
            End Get
            Set(ByVal value As Double)
                _igstt = value
            End Set
        End Property

        Private _igstp As Double = 0
        Public Property Igstp() As Double
            Get
                Return _igstp
            End Get
            Set(ByVal value As Double)
                _igstp = value
            End Set
        End Property

        Private _sgstt As Double = 0
        ''' <summary>
        ''' Sgstt and Cgstt are not required to be equal. Each is stored exactly as set.
        ''' </summary>
        Public Property Sgstt() As Double
            Get
                Return _sgstt
            End Get
            Set(ByVal value As Double)
                _sgstt = value
            End Set
        End Property

        Private _sgstp As Double = 0
        Public Property Sgstp() As Double
            Get
                Return _sgstp
            End Get
            Set(ByVal value As Double)
                _sgstp = value
            End Set
        End Property

        Private _cgstt As Double = 0
        Public Property Cgstt() As Double
            Get
                Return _cgstt
            End Get
            Set(ByVal value As Double)
                _cgstt = value
            End Set
        End Property

        Private _cgstp As Double = 0
        Public Property Cgstp() As Double
            Get
                Return _cgstp
            End Get
            Set(ByVal value As Double)
                _cgstp = value
            End Set
        End Property
        ''' <summary>
        ''' Lbtp and Lbta follow the same unlinked pair pattern as the other tax fields.
        ''' </summary>
        Private _lbtp As Double = 0
        Public Property Lbtp() As Double
            Get
                Return _lbtp
            End Get
            Set(ByVal value As Double)
                _lbtp = value
            End Set
        End Property
        Private _lbta As Double = 0
        ''' <summary>
        ''' Lbta is stored apart from Lbtp, and nothing derives it.
        ''' </summary>
        Public Property Lbta() As Double
            Get
                Return _lbta
            End Get
            Set(ByVal value As Double)
                _lbta = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Excise figures for one line item. All amounts are stored values, and Exiamo is not summed
    ''' from Beda, Ecessa or Hecessa here.
    ''' </summary>
    Public Class DisTransactionExciseDutyClass
        ''' <summary>
        ''' Bedyn is free text. No fixed set of values is enforced.
        ''' </summary>
        Private _bedyn As String = String.Empty
        Public Property Bedyn() As String
            Get
                Return _bedyn
            End Get
            Set(ByVal value As String)
                _bedyn = value
            End Set
        End Property

        Private _bedonp As Double = 0
        ''' <summary>
        ''' Bedonp is a Double stored apart from Assval, and nothing here ties one to the other.
        ''' </summary>
        Public Property Bedonp() As Double
            Get
                Return _bedonp
            End Get
            Set(ByVal value As Double)
                _bedonp = value
            End Set
        End Property

        ''' <summary>
        ''' Assval is not derived from the line's rate or quantity here.
        ''' </summary>
        Private _assval As Double = 0
        Public Property Assval() As Double
            Get
                Return _assval
            End Get
            Set(ByVal value As Double)
                _assval = value
            End Set
        End Property

        Private _bedp As Double = 0
        ''' <summary>
        ''' Bedp and Beda are independent. Setting Bedp to 12 leaves Beda at its previous value,
        ''' which is 0 on a new object.
        ''' </summary>
        Public Property Bedp() As Double
            Get
                Return _bedp
            End Get
            Set(ByVal value As Double)
                _bedp = value
            End Set
        End Property

        Private _beda As Double = 0
        Public Property Beda() As Double
            Get
                Return _beda
            End Get
            Set(ByVal value As Double)
                _beda = value
            End Set
        End Property

        Private _ecessp As Double = 0
        ''' <summary>
        ''' Ecessp/Ecessa and Hecessp/Hecessa follow the same unlinked pattern, and Ecessa is not
        ''' computed from Beda.
        ''' </summary>
        Public Property Ecessp() As Double
            Get
                Return _ecessp
            End Get
            Set(ByVal value As Double)
                _ecessp = value
            End Set
        End Property

        Private _ecessa As Double = 0
        Public Property Ecessa() As Double
            Get
                Return _ecessa
            End Get
            Set(ByVal value As Double)
                _ecessa = value
            End Set
        End Property

        Private _hecessp As Double = 0
        Public Property Hecessp() As Double
            Get
                Return _hecessp
            End Get
            Set(ByVal value As Double)
                _hecessp = value
            End Set
        End Property

        Private _hecessa As Double = 0
        Public Property Hecessa() As Double
            Get
                Return _hecessa
            End Get
            Set(ByVal value As Double)
                _hecessa = value
            End Set
        End Property

        Private _exiamo As Double = 0
        Public Property Exiamo() As Double
            Get
                Return _exiamo
            End Get
            Set(ByVal value As Double)
                _exiamo = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One payment mode entry for a voucher. Amount, Retamo and Netamo are three independent stored
    ''' values.
    ''' </summary>
    Public Class PayModesClass
        ''' <summary>
        ''' This Unid is separate from DisTransactionClass.Unid. Nothing in this class links a
        ''' payment entry to line items.
        ''' </summary>
        Private _unid As String = String.Empty
        Public Property Unid() As String
            Get
                Return _unid
            End Get
            Set(ByVal value As String)
                _unid = value
            End Set
        End Property

        Private _voucher As Double = 0
        ''' <summary>
        ''' Voucher is a Double here, as in DisTransactionClass, so the two can be compared with no
        ''' conversion.
        ''' </summary>
        Public Property Voucher() As Double
            Get
                Return _voucher
            End Get
            Set(ByVal value As Double)
                _voucher = value
            End Set
        End Property

        Private _vcn As String = String.Empty
        Public Property Vcn() As String
            Get
                Return _vcn
            End Get
            Set(ByVal value As String)
                _vcn = value
            End Set
        End Property

        Private _date As String = String.Empty
        ''' <summary>
        ''' [Date] is text here too, and nothing checks it against the line items' Date.
        ''' </summary>
        Public Property [Date]() As String
            Get
                Return _date
            End Get
            Set(ByVal value As String)
                _date = value
            End Set
        End Property

        Private _codep As String = String.Empty
        Public Property Codep() As String
            Get
                Return _codep
            End Get
            Set(ByVal value As String)
                _codep = value
            End Set
        End Property

        Private _ordno As String = String.Empty
        ''' <summary>
        ''' Ordno is text. AccountVoucherClass also has an Ordno, and the two are unrelated fields.
        ''' </summary>
        Public Property Ordno() As String
            Get
                Return _ordno
            End Get
            Set(ByVal value As String)
                _ordno = value
            End Set
        End Property

        Private _amount As Double = 0
        Public Property Amount() As Double
            Get
                Return _amount
            End Get
            Set(ByVal value As Double)
                _amount = value
            End Set
        End Property


        Private _retamo As Double = 0
        ''' <summary>
        ''' Retamo is stored on its own and is not checked against Amount, so a Retamo larger than
        ''' Amount is accepted.
        ''' </summary>
        Public Property Retamo() As Double
            Get
                Return _retamo
            End Get
            Set(ByVal value As Double)
                _retamo = value
            End Set
        End Property

        ''' <summary>
        ''' Netamo is not computed from Amount and Retamo. A caller that changes either must set
        ''' Netamo too.
        ''' </summary>
        Private _netamo As Double = 0
        Public Property Netamo() As Double
            Get
                Return _netamo
            End Get
            Set(ByVal value As Double)
                _netamo = value
            End Set
        End Property

        ''' <summary>
        ''' Audit fields are plain text and are not filled in automatically.
        ''' </summary>
        Private _ceby As String = String.Empty
        Public Property Ceby() As String
            Get
                Return _ceby
            End Get
            Set(ByVal value As String)
                _ceby = value
            End Set
        End Property

        Private _cedt As String = String.Empty
        Public Property Cedt() As String
            Get
                Return _cedt
            End Get
            Set(ByVal value As String)
                _cedt = value
            End Set
        End Property

        Private _cmby As String = String.Empty
        Public Property Cmby() As String
            Get
                Return _cmby
            End Get
            Set(ByVal value As String)
                _cmby = value
            End Set
        End Property

        Private _cmdt As String = String.Empty
        Public Property Cmdt() As String
            Get
                Return _cmdt
            End Get
            Set(ByVal value As String)
                _cmdt = value
            End Set
        End Property

        Private _mf1 As String = String.Empty
        ''' <summary>
        ''' Mf1 and Mf2 are free text, and no fixed meaning is enforced for them here.
        ''' </summary>
        Public Property Mf1() As String
            Get
                Return _mf1
            End Get
            Set(ByVal value As String)
                _mf1 = value
            End Set
        End Property

        Private _mf2 As String = String.Empty
        Public Property Mf2() As String
            Get
                Return _mf2
            End Get
            Set(ByVal value As String)
                _mf2 = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Arguments passed with a save event. These are public fields, not properties, so unlike the
    ''' classes above, strings and DataTables start as Nothing.
    ''' </summary>
    Public Class ArgumentType
        ''' <summary>
        ''' _Voucher starts at 0, so a receiver cannot tell an unset voucher from a stored 0 without
        ''' some other signal.
        ''' </summary>
        Public _Voucher As Double
        Public _Vcn As String
        Public _PartyCode As String
        ''' <summary>
        ''' _MdisType is plain text. Nothing here checks it against comma-separated lists such as
        ''' SalesIssue_MdisTypes or PurchRecve_Mdistypes.
        ''' </summary>
        Public _MdisType As String
        ''' <summary>
        ''' _DtDis, _MdisDt, _DisDt and _PayModesDt are Nothing until assigned. Code reading them
        ''' must expect Nothing.
        ''' </summary>
        Public _DtDis As DataTable
        ''' <summary>
        ''' _LedgerCodes is one string, not a list, so several codes have to be packed into it by
        ''' the sender and split apart by the receiver.
        ''' </summary>
        Public _LedgerCodes As String
        ''' <summary>
        ''' Assigning dtMdis, dtDisDGV or dtPayModes from the first file to these fields stores a
        ''' reference to the same DataTable, so rows added through either name are seen by both.
        ''' </summary>
        Public _MdisDt As DataTable
        Public _DisDt As DataTable
        Public _PayModesDt As DataTable
        ''' <summary>
        ''' _AutoResave is text, not a Boolean. It is read by string comparison and starts as
        ''' Nothing.
        ''' </summary>
        Public _AutoResave As String
        ''' <summary>
        ''' _Misc1 is a Double, unlike the text Misc1 on DisTransactionClass.
        ''' </summary>
        Public _Misc1 As Double
        ''' <summary>
        ''' _Chk starts as False.
        ''' </summary>
        Public _Chk As Boolean
        ''' <summary>
        ''' _DrCr is free text, and no fixed set of values is enforced for it here.
        ''' </summary>
        Public _DrCr As String
        ''' <summary>
        ''' The explicit 0.00 equals the default for a Double, so removing it changes nothing.
        ''' </summary>
        Public _OutStandingAmount As Double = 0.00
    End Class

    ''' <summary>
    ''' Arguments for a print or voucher update. _Voucher and _VoucherString are separate fields,
    ''' and setting one does not fill the other.
    ''' </summary>
    Public Class ArgumentPrintUpdateVoucher
        Public _Voucher As Double
        ''' <summary>
        ''' _VoucherString starts as Nothing, not empty text, so calling .Length on it before it is
        ''' set throws a NullReferenceException.
        ''' </summary>
        Public _VoucherString As String

    End Class
    ''' <summary>
    ''' Arguments for a notification. Every field is a String that starts as Nothing.
    ''' </summary>
    Public Class ArgumentNotification
        Public _msg As String
        ''' <summary>
        ''' _toMobile is text, so a leading + or 0 survives. A numeric field would drop them.
        ''' </summary>
        Public _toMobile As String
        Public _totype As String
        Public _notify_type As String
        ''' <summary>
        ''' _voucherno is text, while _Voucher in the other argument classes is a Double. Turning
        ''' 1200 into "1200" is left to the sender.
        ''' </summary>
        Public _voucherno As String
        Public _entry_type_for_title As String
    End Class
    ''' <summary>
    ''' Builds random strings with a timestamp suffix. Each instance keeps its own list of earlier
    ''' results.
    ''' </summary>
    Public Class UniqueRandomString
        ''' <summary>
        ''' The list belongs to this instance only and grows by one entry on every call, for as long
        ''' as the instance lives. Two instances do not see each other's entries.
        ''' </summary>
        Private allocated As New List(Of StringBuilder)()

        ''' <summary>
        ''' One Random is shared by every instance, so instances created close together never rely
        ''' on separate clock-seeded generators that could repeat each other's sequence.
        ''' </summary>
        Private Shared ReadOnly sharedRandom As New Random()

        ''' <summary>
        ''' Returns 16 random letters and digits followed by a 17-digit timestamp, 33 characters in
        ''' all.
        ''' </summary>
        Public Function Generate() As String
            ' The pattern has 62 characters (26 upper-case letters, 10 digits, 26 lower-case), so
            ' 16 picks give 62^16, about 4.8 × 10^28, possible bodies.
            Dim pattern = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789abcdefghijklmnopqrstuvwxyz"
            ' rand is only another name for the shared Random, so the lock below is taken on that
            ' one shared object.
            Dim rand = sharedRandom
            ' Each pass ends with a duplicate test through Exists, which turns every stored entry
            ' back into text. On an instance that has issued n values, each pass does up to n such
            ' conversions.
            Dim buffer = New StringBuilder()
            ' Keep generating a new string until a unique value is created.
            Do
                ' A retry has to start from an empty buffer. Without Clear, the next pass would
                ' append 16 more characters and test a 32-character body.
                buffer.Clear()
                ' Each pass adds 16 characters to the buffer.
                For i = 1 To 16
                    Dim index As Integer
                    ' Each Next call is locked because Random is not safe to call from several
                    ' threads at once, and this instance of it is shared by every
                    ' UniqueRandomString.
                    SyncLock rand
                        ' The upper bound of Next is exclusive. With a length of 62 the index runs
                        ' from 0 to 61, so Substring(index, 1) never reads past the end.
                        index = rand.[Next](0, pattern.Length)
                    End SyncLock
                    buffer.Append(pattern.Substring(index, 1))
                Next
            Loop While allocated.Exists(Function(b) b.ToString() = buffer.ToString())
            ' A copy goes into the list because buffer is appended to next. Storing buffer itself
            ' would make the timestamp part of the stored entry, and later checks would then
            ' compare new 16-character bodies against 33-character text and never find a match.
            allocated.Add(New StringBuilder(buffer.ToString()))
            ' The suffix has 2 digits each for day, month, hour, minute and second, 4 for the year
            ' and 3 for milliseconds (2+2+4+2+2+2+3 = 17). It is appended after the buffer is
            ' added to the list.
            buffer.Append(Format(Now, "ddMMyyyyHHmmssfff"))
            ' The string is taken only after the timestamp has been appended.
            Return buffer.ToString()
        End Function
    End Class

    ''' <summary>
    ''' One ledger voucher entry. Debit and Credit are text, not numbers, so any arithmetic on them
    ''' needs a conversion first.
    ''' </summary>
    Public Class AccountVoucherClass
        ''' <summary>
        ''' This Unid is separate from the Unid fields of the line-item and payment classes.
        ''' </summary>
        Private _unid As String = String.Empty
        Public Property Unid() As String
            Get
                Return _unid
            End Get
            Set(ByVal value As String)
                _unid = value
            End Set
        End Property

        Private _voucher As Double = 0
        ''' <summary>
        ''' Voucher is a Double, as on the line-item and payment classes, while Vchno below is text.
        ''' The two are not kept in step.
        ''' </summary>
        Public Property Voucher() As Double
            Get
                Return _voucher
            End Get
            Set(ByVal value As Double)
                _voucher = value
            End Set
        End Property

        Private _pcode As String = String.Empty
        ''' <summary>
        ''' Pcode, Pcode1 and TempLedgerPCode1 are three separate text fields, and nothing here
        ''' copies between them.
        ''' </summary>
        Public Property Pcode() As String
            Get
                Return _pcode
            End Get
            Set(ByVal value As String)
                _pcode = value
            End Set
        End Property

        ''' <summary>
        ''' E_date is a Date with no initializer, so it holds Date.MinValue, not Nothing, until set.
        ''' </summary>
        Private _e_date As Date
        ''' <summary>
        ''' Date.MinValue is earlier than any real date, so an unset E_date compares as before
        ''' financialyearfrom in any range test, such as the ones in Check_DateFromValidated.
        ''' </summary>
        Public Property E_date() As Date
            Get
                Return _e_date
            End Get
            Set(ByVal value As Date)
                _e_date = value
            End Set
        End Property

        ''' <summary>
        ''' Cd is free text, and its allowed values are not enforced here.
        ''' </summary>
        Private _cd As String = String.Empty
        Public Property Cd() As String
            Get
                Return _cd
            End Get
            Set(ByVal value As String)
                _cd = value
            End Set
        End Property

        Private _debit As String = String.Empty
        ''' <summary>
        ''' When converting, note that Val("1,200") returns 1, because Val stops at the first
        ''' character it cannot read as part of a number. CDbl("1,200") depends instead on the
        ''' current culture's separators.
        ''' </summary>
        Public Property Debit() As String
            Get
                Return _debit
            End Get
            Set(ByVal value As String)
                _debit = value
            End Set
        End Property

        Private _credit As String = String.Empty
        ''' <summary>
        ''' Credit is independent of Debit. Nothing here keeps one empty when the other is set, or
        ''' checks that they balance.
        ''' </summary>
        Public Property Credit() As String
            Get
                Return _credit
            End Get
            Set(ByVal value As String)
                _credit = value
            End Set
        End Property

        Private _pcode1 As String = String.Empty
        Public Property Pcode1() As String
            Get
                Return _pcode1
            End Get
            Set(ByVal value As String)
                _pcode1 = value
            End Set
        End Property

        Private _ceby As String = String.Empty
        Public Property Ceby() As String
            Get
                Return _ceby
            End Get
            Set(ByVal value As String)
                _ceby = value
            End Set
        End Property

        Private _cdt As String = String.Empty
        ''' <summary>
        ''' The audit dates here are named Cdt and Mdt, not Cedt and Cmdt as on DisTransactionClass
        ''' and PayModesClass, so copying audit fields between these classes means mapping the
        ''' names.
        ''' </summary>
        Public Property Cdt() As String
            Get
                Return _cdt
            End Get
            Set(ByVal value As String)
                _cdt = value
            End Set
        End Property

        Private _cmby As String = String.Empty
        Public Property Cmby() As String
            Get
                Return _cmby
            End Get
            Set(ByVal value As String)
                _cmby = value
            End Set
        End Property

        Private _mdt As String = String.Empty
        Public Property Mdt() As String
            Get
                Return _mdt
            End Get
            Set(ByVal value As String)
                _mdt = value
            End Set
        End Property

        ''' <summary>
        ''' E_no and Eno are separate fields, and setting one leaves the other unchanged.
        ''' </summary>
        Private _e_no As Double = 0
        Public Property E_no() As Double
            Get
                Return _e_no
            End Get
            Set(ByVal value As Double)
                _e_no = value
            End Set
        End Property

        Private _eno As Double = 0
        Public Property Eno() As Double
            Get
                Return _eno
            End Get
            Set(ByVal value As Double)
                _eno = value
            End Set
        End Property

        Private _book As String = String.Empty
        ''' <summary>
        ''' Book and Type are free text, and neither is checked against a list.
        ''' </summary>
        Public Property Book() As String
            Get
                Return _book
            End Get
            Set(ByVal value As String)
                _book = value
            End Set
        End Property

        Private _type As String = String.Empty
        Public Property Type() As String
            Get
                Return _type
            End Get
            Set(ByVal value As String)
                _type = value
            End Set
        End Property

        Private _remark As String = String.Empty
        Public Property Remark() As String
            Get
                Return _remark
            End Get
            Set(ByVal value As String)
                _remark = value
            End Set
        End Property

        Private _remark1 As String = String.Empty
        Public Property Remark1() As String
            Get
                Return _remark1
            End Get
            Set(ByVal value As String)
                _remark1 = value
            End Set
        End Property

        Private _mr As String = String.Empty
        Public Property Mr() As String
            Get
                Return _mr
            End Get
            Set(ByVal value As String)
                _mr = value
            End Set
        End Property

        Private _syncs As String = String.Empty
        ''' <summary>
        ''' Syncs is text, and no code in this class sets or clears it.
        ''' </summary>
        Public Property Syncs() As String
            Get
                Return _syncs
            End Get
            Set(ByVal value As String)
                _syncs = value
            End Set
        End Property

        Private _gene1 As String = String.Empty
        Public Property Gene1() As String
            Get
                Return _gene1
            End Get
            Set(ByVal value As String)
                _gene1 = value
            End Set
        End Property

        Private _ccode As String = String.Empty
        ''' <summary>
        ''' Ccode is text while Icode below is a Double, so the two codes are held in different
        ''' types.
        ''' </summary>
        Public Property Ccode() As String
            Get
                Return _ccode
            End Get
            Set(ByVal value As String)
                _ccode = value
            End Set
        End Property

        ''' <summary>
        ''' Icode, Iqty and Irate are stored values, and no amount is derived from them here.
        ''' </summary>
        Private _icode As Double = 0
        Public Property Icode() As Double
            Get
                Return _icode
            End Get
            Set(ByVal value As Double)
                _icode = value
            End Set
        End Property

        Private _iqty As Double = 0
        Public Property Iqty() As Double
            Get
                Return _iqty
            End Get
            Set(ByVal value As Double)
                _iqty = value
            End Set
        End Property

        Private _irate As Double = 0
        Public Property Irate() As Double
            Get
                Return _irate
            End Get
            Set(ByVal value As Double)
                _irate = value
            End Set
        End Property

        Private _no5 As Double = 0
        ''' <summary>
        ''' No5 and No1 are plain Doubles that start at 0, and no other field is derived from them.
        ''' </summary>
        Public Property No5() As Double
            Get
                Return _no5
            End Get
            Set(ByVal value As Double)
                _no5 = value
            End Set
        End Property

        Private _ordno As String = String.Empty
        Public Property Ordno() As String
            Get
                Return _ordno
            End Get
            Set(ByVal value As String)
                _ordno = value
            End Set
        End Property

        ''' <summary>
        ''' TempLedgerPCode1 is independent of Pcode1, and neither setter copies into the other.
        ''' </summary>
        Private _tempLedgerPCode1 As String = String.Empty
        Public Property TempLedgerPCode1() As String
            Get
                Return _tempLedgerPCode1
            End Get
            Set(ByVal value As String)
                _tempLedgerPCode1 = value
            End Set
        End Property

        Private _vchno As String = String.Empty
        ''' <summary>
        ''' Vchno keeps the voucher number as text, so a value such as "A-15" fits here even though
        ''' it could not go into the numeric Voucher.
        ''' </summary>
        Public Property Vchno() As String
            Get
                Return _vchno
            End Get
            Set(ByVal value As String)
                _vchno = value
            End Set
        End Property

        Private _bankn As String = String.Empty
        ''' <summary>
        ''' Bankn and Bankb are free text with no checks.
        ''' </summary>
        Public Property Bankn() As String
            Get
                Return _bankn
            End Get
            Set(ByVal value As String)
                _bankn = value
            End Set
        End Property

        Private _bankb As String = String.Empty
        Public Property Bankb() As String
            Get
                Return _bankb
            End Get
            Set(ByVal value As String)
                _bankb = value
            End Set
        End Property

        ''' <summary>
        ''' Pdc, Rdate and Chqno are text with no format checks.
        ''' </summary>
        Private _pdc As String = String.Empty
        Public Property Pdc() As String
            Get
                Return _pdc
            End Get
            Set(ByVal value As String)
                _pdc = value
            End Set
        End Property

        Private _rdate As String = String.Empty
        Public Property Rdate() As String
            Get
                Return _rdate
            End Get
            Set(ByVal value As String)
                _rdate = value
            End Set
        End Property

        Private _chqno As String = String.Empty
        ''' <summary>
        ''' Chqno is text, so a cheque number keeps its leading zeros.
        ''' </summary>
        Public Property Chqno() As String
            Get
                Return _chqno
            End Get
            Set(ByVal value As String)
                _chqno = value
            End Set
        End Property

        Private _remark3 As String = String.Empty
        Public Property Remark3() As String
            Get
                Return _remark3
            End Get
            Set(ByVal value As String)
                _remark3 = value
            End Set
        End Property

        Private _no1 As Double = 0
        Public Property No1() As Double
            Get
                Return _no1
            End Get
            Set(ByVal value As Double)
                _no1 = value
            End Set
        End Property

        ''' <summary>
        ''' Entryno is text while EntrySno is a Double. The two are not kept in step.
        ''' </summary>
        Private _entryno As String = String.Empty
        Public Property Entryno() As String
            Get
                Return _entryno
            End Get
            Set(ByVal value As String)
                _entryno = value
            End Set
        End Property

        Private _entrySno As Double = 0
        Public Property EntrySno() As Double
            Get
                Return _entrySno
            End Get
            Set(ByVal value As Double)
                _entrySno = value
            End Set
        End Property

    End Class

    Partial Public Class GstAccountVoucherClass
        ''' <summary>
        ''' This class is declared Partial, so its other declarations can add members that use the
        ''' private fields below.
        ''' </summary>
        Private _voucher As Double = 0
        ''' <summary>
        ''' Voucher starts at 0 and, like the other properties here, is a plain get/set.
        ''' </summary>
        Public Property Voucher() As Double
            Get
                Return _voucher
            End Get
            Set(ByVal value As Double)
                _voucher = value
            End Set
        End Property

        ''' <summary>
        ''' _unid has no property in this declaration, so it is reachable only from code inside this
        ''' class.
        ''' </summary>
        Private _unid As String = String.Empty

        Private _vchno As String = String.Empty
        ''' <summary>
        ''' Vchno is text next to the numeric Voucher, as in AccountVoucherClass, and the two are
        ''' not kept in step.
        ''' </summary>
        Public Property Vchno() As String
            Get
                Return _vchno
            End Get
            Set(ByVal value As String)
                _vchno = value
            End Set
        End Property

        Private _vcn As String = String.Empty
        Public Property Vcn() As String
            Get
                Return _vcn
            End Get
            Set(ByVal value As String)
                _vcn = value
            End Set
        End Property

        Private _pcode As String = String.Empty
        ''' <summary>
        ''' Pcode is text, and nothing links it to AccountVoucherClass.Pcode.
        ''' </summary>
        Public Property Pcode() As String
            Get
                Return _pcode
            End Get
            Set(ByVal value As String)
                _pcode = value
            End Set
        End Property

        ''' <summary>
        ''' Pdate is a Date with no initializer, so it holds Date.MinValue until set.
        ''' </summary>
        Private _pdate As Date
        Public Property Pdate() As Date
            Get
                Return _pdate
            End Get
            Set(ByVal value As Date)
                _pdate = value
            End Set
        End Property

        Private _etype As String = String.Empty
        ''' <summary>
        ''' Etype and Gsttype are free text, and no fixed set of values is enforced for them here.
        ''' </summary>
        Public Property Etype() As String
            Get
                Return _etype
            End Get
            Set(ByVal value As String)
                _etype = value
            End Set
        End Property

        ''' <summary>
        ''' Hsnid is numeric, and _hsncode below is text. The two are separate fields.
        ''' </summary>
        Private _hsnid As Double = 0
        Public Property Hsnid() As Double
            Get
                Return _hsnid
            End Get
            Set(ByVal value As Double)
                _hsnid = value
            End Set
        End Property

        Private _gsttype As String = String.Empty
        Public Property Gsttype() As String
            Get
                Return _gsttype
            End Get
            Set(ByVal value As String)
                _gsttype = value
            End Set
        End Property

        ''' <summary>
        ''' Igstp, Sgstp and Cgstp are stored independently of _igsta, _sgsta and _cgsta.
        ''' </summary>
        Private _igstp As Double = 0
        Public Property Igstp() As Double
            Get
                Return _igstp
            End Get
            Set(ByVal value As Double)
                _igstp = value
            End Set
        End Property

        Private _sgstp As Double = 0
        Public Property Sgstp() As Double
            Get
                Return _sgstp
            End Get
            Set(ByVal value As Double)
                _sgstp = value
            End Set
        End Property

        Private _cgstp As Double = 0
        Public Property Cgstp() As Double
            Get
                Return _cgstp
            End Get
            Set(ByVal value As Double)
                _cgstp = value
            End Set
        End Property

        Private _qty As Double = 0
        ''' <summary>
        ''' Qty is the only quantity this declaration exposes. The matching _unit is private and has
        ''' no property here.
        ''' </summary>
        Public Property Qty() As Double
            Get
                Return _qty
            End Get
            Set(ByVal value As Double)
                _qty = value
            End Set
        End Property

        ''' <summary>
        ''' Like _unid, these private fields have no property here and can only be read or written
        ''' from within this class.
        ''' </summary>
        Private _unit As String = String.Empty

        ''' <summary>
        ''' _amount, _taxable and _pamount are three separate Doubles. None is computed from another
        ''' or from the tax rates above.
        ''' </summary>
        Private _amount As Double = 0

        Private _taxable As Double = 0

        Private _igsta As Double = 0

        Private _sgsta As Double = 0

        Private _cgsta As Double = 0

        ''' <summary>
        ''' The audit fields here are named Cedt and Ceby, like the line-item class, not Cdt as in
        ''' AccountVoucherClass.
        ''' </summary>
        Private _cedt As String = String.Empty

        Private _ceby As String = String.Empty

        Private _cmby As String = String.Empty

        Private _cmdt As String = String.Empty

        ''' <summary>
        ''' _srno starts at 0 and is never numbered automatically.
        ''' </summary>
        Private _srno As Double = 0

        Private _mybook As String = String.Empty

        Private _mytype As String = String.Empty

        Private _pname As String = String.Empty

        Private _hsncode As String = String.Empty

        Private _pamount As Double = 0

        Private _invno As String = String.Empty

        ''' <summary>
        ''' _invdate is text while Pdate is a Date, so this class holds its two dates in different
        ''' types.
        ''' </summary>
        Private _invdate As String = String.Empty

    End Class

End Module
