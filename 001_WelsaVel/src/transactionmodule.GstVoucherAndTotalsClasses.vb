' Holds plain data classes that carry a transaction's tax voucher entries, its extra document
' details and its bill totals between the code that fills them and the code that reads them.
' GstAccountVoucherClass describes one tax entry. AccountVoucherWithGstClass pairs a list of
' AccountVoucherClass items with a list of GstAccountVoucherClass items so both travel as one
' object. TranOtherDetailsClass gathers free-text order, transport, e-invoice and MyExp details,
' and TranTotals holds bill-level amounts. Every property is a direct get/set over its backing
' field with no validation, derivation or events, so any consistency between values is left to the
' callers.
Partial Module transactionmodule
    Partial Public Class GstAccountVoucherClass
        ''' <summary>
        ''' An instance is one entry of the kind held in
        ''' AccountVoucherWithGstClass.GstAccountVoucherListClass. Unit is free text with no check
        ''' against any fixed list, and nothing in this class ties Unit, Amount or Taxable to one
        ''' another.
        ''' </summary>
        Public Property Unit As String
            Get
                Return _unit
            End Get
            Set(value As String)
                _unit = value
            End Set
        End Property

        ''' <summary>
        ''' Amount is a binary Double, so summing 0.1 and 0.2 reads back as 0.30000000000000004.
        ''' This setter does no rounding to currency precision, so any rounding has to happen before
        ''' the value is assigned or after it is read.
        ''' </summary>
        Public Property Amount As Double
            Get
                Return _amount
            End Get
            Set(value As Double)
                _amount = value
            End Set
        End Property

        ''' <summary>
        ''' Taxable is stored independently of Amount. Nothing here checks that Taxable is
        ''' non-negative or that it does not exceed Amount, so a caller that changes one must update
        ''' the other itself.
        ''' </summary>
        Public Property Taxable As Double
            Get
                Return _taxable
            End Get
            Set(value As Double)
                _taxable = value
            End Set
        End Property

        ''' <summary>
        ''' Igsta, Sgsta and Cgsta are three separate Doubles with no rule linking them. Setting one
        ''' does not zero or recompute the others, and zero, negative and NaN values are all
        ''' accepted as given.
        ''' </summary>
        Public Property Igsta As Double
            Get
                Return _igsta
            End Get
            Set(value As Double)
                _igsta = value
            End Set
        End Property

        Public Property Sgsta As Double
            Get
                Return _sgsta
            End Get
            Set(value As Double)
                _sgsta = value
            End Set
        End Property

        Public Property Cgsta As Double
            Get
                Return _cgsta
            End Get
            Set(value As Double)
                _cgsta = value
            End Set
        End Property

        ''' <summary>
        ''' Cedt, Ceby, Cmby and Cmdt are plain strings with no format imposed. Readers must parse
        ''' them in whatever form the writer used, and assigning Nothing stores Nothing.
        ''' </summary>
        Public Property Cedt As String
            Get
                Return _cedt
            End Get
            Set(value As String)
                _cedt = value
            End Set
        End Property

        Public Property Ceby As String
            Get
                Return _ceby
            End Get
            Set(value As String)
                _ceby = value
            End Set
        End Property

        Public Property Cmby As String
            Get
                Return _cmby
            End Get
            Set(value As String)
                _cmby = value
            End Set
        End Property

        Public Property Cmdt As String
            Get
                Return _cmdt
            End Get
            Set(value As String)
                _cmdt = value
            End Set
        End Property

        ''' <summary>
        ''' Srno is a Double, not an integer type, so fractional or very large values are kept
        ''' without rounding. Code that sorts or matches entries on Srno is comparing Double values.
        ''' </summary>
        Public Property Srno As Double
            Get
                Return _srno
            End Get
            Set(value As Double)
                _srno = value
            End Set
        End Property

        ''' <summary>
        ''' Mybook and Mytype accept any text. No restricted set of values is enforced here, so a
        ''' misspelt value is stored just as readily as a correct one.
        ''' </summary>
        Public Property Mybook As String
            Get
                Return _mybook
            End Get
            Set(value As String)
                _mybook = value
            End Set
        End Property

        Public Property Mytype As String
            Get
                Return _mytype
            End Get
            Set(value As String)
                _mytype = value
            End Set
        End Property

        ''' <summary>
        ''' Pname and Hsncode are stored exactly as given, with no trimming or case change. Two
        ''' entries that differ only by a trailing space therefore hold different values.
        ''' </summary>
        Public Property Pname As String
            Get
                Return _pname
            End Get
            Set(value As String)
                _pname = value
            End Set
        End Property

        Public Property Hsncode As String
            Get
                Return _hsncode
            End Get
            Set(value As String)
                _hsncode = value
            End Set
        End Property

        ''' <summary>
        ''' Pamount is kept apart from Amount and Taxable. Its setter does not recompute either of
        ''' them, and theirs do not touch it.
        ''' </summary>
        Public Property Pamount As Double
            Get
                Return _pamount
            End Get
            Set(value As Double)
                _pamount = value
            End Set
        End Property

        ''' <summary>
        ''' Invno and Invdate are both text. Ordering entries by Invdate therefore compares
        ''' characters rather than dates: "10/01" sorts before "9/01" because '1' comes before '9'.
        ''' </summary>
        Public Property Invno As String
            Get
                Return _invno
            End Get
            Set(value As String)
                _invno = value
            End Set
        End Property

        Public Property Invdate As String
            Get
                Return _invdate
            End Get
            Set(value As String)
                _invdate = value
            End Set
        End Property

        ''' <summary>
        ''' Unid is stored as given. Nothing here enforces that it differs between entries, so a
        ''' list of these objects can hold duplicates.
        ''' </summary>
        Public Property Unid As String
            Get
                Return _unid
            End Get
            Set(value As String)
                _unid = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Bundles two independent lists so they can be passed as one value. Nothing matches their
    ''' items to each other or keeps their counts equal, so a caller that relates them by index must
    ''' maintain that order itself.
    ''' </summary>
    Public Class AccountVoucherWithGstClass
        ''' <summary>
        ''' The getter returns the held List itself, which is a reference type. Adding to, removing
        ''' from or clearing the returned list changes this object's contents directly, with no copy
        ''' in between.
        ''' </summary>
        Public Property AccountVoucherListClass As List(Of AccountVoucherClass)
            Get
                Return _accountVoucherListClass
            End Get
            Set(value As List(Of AccountVoucherClass))
                ' Assigning replaces the list reference outright; the old list's items are not
                ' carried over. Assigning Nothing makes later reads return Nothing, so a
                ' subsequent Add or Count on the result would raise a NullReferenceException.
                _accountVoucherListClass = value
            End Set
        End Property

        ''' <summary>
        ''' GstAccountVoucherListClass has the same reference behaviour as AccountVoucherListClass.
        ''' Changes made through one property never show up in the other list.
        ''' </summary>
        Public Property GstAccountVoucherListClass As List(Of GstAccountVoucherClass)
            Get
                Return _gstAccountVoucherListClass
            End Get
            Set(value As List(Of GstAccountVoucherClass))
                _gstAccountVoucherListClass = value
            End Set
        End Property

        ''' <summary>
        ''' Both lists are created by field initialisers during construction, so a fresh instance
        ''' already has two empty lists. Callers can Add to them immediately without creating a list
        ''' first.
        ''' </summary>
        Private _accountVoucherListClass As New List(Of AccountVoucherClass)
        Private _gstAccountVoucherListClass As New List(Of GstAccountVoucherClass)
    End Class

    ''' <summary>
    ''' Every field in this class starts as String.Empty or 0. A new instance therefore reads as
    ''' blank rather than Nothing, and calls such as Trim or Length work on an untouched string
    ''' field.
    ''' </summary>
    Public Class TranOtherDetailsClass
        ''' <summary>
        ''' A setter that is given Nothing replaces this String.Empty default. From then on the
        ''' property reads as Nothing, and any null-free assumption about it stops holding.
        ''' </summary>
        Private _myForm As String = String.Empty
        Private _myFormNo As String = String.Empty
        Private _myEInvoiceNo As String = String.Empty
        Private _myEInvoiceDate As String = String.Empty
        Private _myEInvoiceIRN As String = String.Empty
        Private _myEWayBillNo As String = String.Empty
        ''' <summary>
        ''' Dates here, like _myEWayBillDate and _myGrDate, are text with no parsing or validation.
        ''' Any string, in any date format, is accepted and returned unchanged.
        ''' </summary>
        Private _myEWayBillDate As String = String.Empty
        Private _myTransposrt As String = String.Empty
        Private _myVehicleNo As String = String.Empty
        Private _myDrvMobile As String = String.Empty
        Private _myGrNo As String = String.Empty
        Private _myGrDate As String = String.Empty
        ''' <summary>
        ''' _myCases and _myDueDays are the only numeric fields in this class. Both are Double and
        ''' start at 0, so a reader cannot tell an unset count from a real zero.
        ''' </summary>
        Private _myCases As Double = 0
        Private _myPM As String = String.Empty
        Private _myOrderBy As String = String.Empty
        Private _myOrderNo As String = String.Empty
        Private _myOrderDate As String = String.Empty
        Private _myRemark1 As String = String.Empty
        Private _myRemark2 As String = String.Empty
        Private _myRemark3 As String = String.Empty
        Private _myRemark4 As String = String.Empty
        ''' <summary>
        ''' _myIssueTime and _myDispTime are text as well. No time format is enforced, and nothing
        ''' compares them with each other or with any date field.
        ''' </summary>
        Private _myIssueTime As String = String.Empty
        Private _myDispTime As String = String.Empty
        Private _myDueDays As Double = 0
        Private _myCrInvoiceNo As String = String.Empty
        Private _myCrInvoiceDate As String = String.Empty
        Private _myCrReason As String = String.Empty

        ''' <summary>
        ''' The _myExp fields are set apart only by a blank line. They have the same String.Empty
        ''' default and are stored exactly like the fields above them.
        ''' </summary>
        Private _myExpPayment As String = String.Empty
        Private _myExpLCNo As String = String.Empty
        Private _myExpOriginCountry As String = String.Empty
        Private _myExpDestCountry As String = String.Empty
        Private _myExpPortOfLoading As String = String.Empty
        Private _myExpPortOfDischarge As String = String.Empty
        Private _myExpPreCarriageBy As String = String.Empty
        Private _myExpPlaceOfReceipt As String = String.Empty
        Private _myExpFinalCountry As String = String.Empty
        Private _myExpBLNo As String = String.Empty
        ''' <summary>
        ''' _myExpGrossWeight, _myExpFob and _myExpInsurance are strings rather than numbers. Any
        ''' arithmetic on them requires the caller to parse the text first.
        ''' </summary>
        Private _myExpGrossWeight As String = String.Empty
        Private _myExpFlighNo As String = String.Empty
        Private _myExpFob As String = String.Empty
        Private _myExpInsurance As String = String.Empty
        Private _myExpRemark5 As String = String.Empty

        ''' <summary>
        ''' Each setter in this class stores its value unchanged. Nothing is trimmed, length-limited
        ''' or cross-checked against another property.
        ''' </summary>
        Public Property MyForm As String
            Get
                Return _myForm
            End Get
            Set(value As String)
                _myForm = value
            End Set
        End Property

        Public Property MyFormNo As String
            Get
                Return _myFormNo
            End Get
            Set(value As String)
                _myFormNo = value
            End Set
        End Property

        ''' <summary>
        ''' MyEInvoiceNo, MyEInvoiceDate and MyEInvoiceIRN are independent. Setting one does not
        ''' require, fill in or clear the others, so a partially filled group is possible.
        ''' </summary>
        Public Property MyEInvoiceNo As String
            Get
                Return _myEInvoiceNo
            End Get
            Set(value As String)
                _myEInvoiceNo = value
            End Set
        End Property

        Public Property MyEInvoiceDate As String
            Get
                Return _myEInvoiceDate
            End Get
            Set(value As String)
                _myEInvoiceDate = value
            End Set
        End Property

        Public Property MyEInvoiceIRN As String
            Get
                Return _myEInvoiceIRN
            End Get
            Set(value As String)
                _myEInvoiceIRN = value
            End Set
        End Property

        Public Property MyEWayBillNo As String
            Get
                Return _myEWayBillNo
            End Get
            Set(value As String)
                _myEWayBillNo = value
            End Set
        End Property

        Public Property MyEWayBillDate As String
            Get
                Return _myEWayBillDate
            End Get
            Set(value As String)
                _myEWayBillDate = value
            End Set
        End Property

        Public Property MyTransposrt As String
            Get
                Return _myTransposrt
            End Get
            Set(value As String)
                _myTransposrt = value
            End Set
        End Property

        Public Property MyVehicleNo As String
            Get
                Return _myVehicleNo
            End Get
            Set(value As String)
                _myVehicleNo = value
            End Set
        End Property

        Public Property MyDrvMobile As String
            Get
                Return _myDrvMobile
            End Get
            Set(value As String)
                _myDrvMobile = value
            End Set
        End Property

        Public Property MyGrNo As String
            Get
                Return _myGrNo
            End Get
            Set(value As String)
                _myGrNo = value
            End Set
        End Property

        Public Property MyGrDate As String
            Get
                Return _myGrDate
            End Get
            Set(value As String)
                _myGrDate = value
            End Set
        End Property

        Public Property MyPM As String
            Get
                Return _myPM
            End Get
            Set(value As String)
                _myPM = value
            End Set
        End Property

        ''' <summary>
        ''' MyOrderBy, MyOrderNo and MyOrderDate are free text. Their meaning as a group rests
        ''' entirely on the code that writes them.
        ''' </summary>
        Public Property MyOrderBy As String
            Get
                Return _myOrderBy
            End Get
            Set(value As String)
                _myOrderBy = value
            End Set
        End Property

        Public Property MyOrderNo As String
            Get
                Return _myOrderNo
            End Get
            Set(value As String)
                _myOrderNo = value
            End Set
        End Property

        Public Property MyOrderDate As String
            Get
                Return _myOrderDate
            End Get
            Set(value As String)
                _myOrderDate = value
            End Set
        End Property

        Public Property MyRemark1 As String
            Get
                Return _myRemark1
            End Get
            Set(value As String)
                _myRemark1 = value
            End Set
        End Property

        Public Property MyRemark2 As String
            Get
                Return _myRemark2
            End Get
            Set(value As String)
                _myRemark2 = value
            End Set
        End Property

        Public Property MyRemark3 As String
            Get
                Return _myRemark3
            End Get
            Set(value As String)
                _myRemark3 = value
            End Set
        End Property

        Public Property MyRemark4 As String
            Get
                Return _myRemark4
            End Get
            Set(value As String)
                _myRemark4 = value
            End Set
        End Property

        Public Property MyIssueTime As String
            Get
                Return _myIssueTime
            End Get
            Set(value As String)
                _myIssueTime = value
            End Set
        End Property

        Public Property MyDispTime As String
            Get
                Return _myDispTime
            End Get
            Set(value As String)
                _myDispTime = value
            End Set
        End Property

        ''' <summary>
        ''' MyDueDays is a Double with no range check, so negative or fractional values such as 7.5
        ''' are kept as given. Nothing here turns the value into a due date.
        ''' </summary>
        Public Property MyDueDays As Double
            Get
                Return _myDueDays
            End Get
            Set(value As Double)
                _myDueDays = value
            End Set
        End Property

        ''' <summary>
        ''' MyCrInvoiceNo, MyCrInvoiceDate and MyCrReason are separate strings. Setting one does not
        ''' clear, validate or require the others.
        ''' </summary>
        Public Property MyCrInvoiceNo As String
            Get
                Return _myCrInvoiceNo
            End Get
            Set(value As String)
                _myCrInvoiceNo = value
            End Set
        End Property

        Public Property MyCrInvoiceDate As String
            Get
                Return _myCrInvoiceDate
            End Get
            Set(value As String)
                _myCrInvoiceDate = value
            End Set
        End Property

        Public Property MyCrReason As String
            Get
                Return _myCrReason
            End Get
            Set(value As String)
                _myCrReason = value
            End Set
        End Property

        ''' <summary>
        ''' The MyExp properties map one-to-one onto the _myExp fields. Like the rest of the class,
        ''' they have no side effects on any other property.
        ''' </summary>
        Public Property MyExpPayment As String
            Get
                Return _myExpPayment
            End Get
            Set(value As String)
                _myExpPayment = value
            End Set
        End Property

        Public Property MyExpLCNo As String
            Get
                Return _myExpLCNo
            End Get
            Set(value As String)
                _myExpLCNo = value
            End Set
        End Property

        Public Property MyExpOriginCountry As String
            Get
                Return _myExpOriginCountry
            End Get
            Set(value As String)
                _myExpOriginCountry = value
            End Set
        End Property

        Public Property MyExpDestCountry As String
            Get
                Return _myExpDestCountry
            End Get
            Set(value As String)
                _myExpDestCountry = value
            End Set
        End Property

        Public Property MyExpPortOfLoading As String
            Get
                Return _myExpPortOfLoading
            End Get
            Set(value As String)
                _myExpPortOfLoading = value
            End Set
        End Property

        Public Property MyExpPortOfDischarge As String
            Get
                Return _myExpPortOfDischarge
            End Get
            Set(value As String)
                _myExpPortOfDischarge = value
            End Set
        End Property

        Public Property MyExpPreCarriageBy As String
            Get
                Return _myExpPreCarriageBy
            End Get
            Set(value As String)
                _myExpPreCarriageBy = value
            End Set
        End Property

        Public Property MyExpPlaceOfReceipt As String
            Get
                Return _myExpPlaceOfReceipt
            End Get
            Set(value As String)
                _myExpPlaceOfReceipt = value
            End Set
        End Property

        Public Property MyExpFinalCountry As String
            Get
                Return _myExpFinalCountry
            End Get
            Set(value As String)
                _myExpFinalCountry = value
            End Set
        End Property

        Public Property MyExpBLNo As String
            Get
                Return _myExpBLNo
            End Get
            Set(value As String)
                _myExpBLNo = value
            End Set
        End Property

        Public Property MyExpGrossWeight As String
            Get
                Return _myExpGrossWeight
            End Get
            Set(value As String)
                _myExpGrossWeight = value
            End Set
        End Property

        Public Property MyExpFlighNo As String
            Get
                Return _myExpFlighNo
            End Get
            Set(value As String)
                _myExpFlighNo = value
            End Set
        End Property

        Public Property MyExpFob As String
            Get
                Return _myExpFob
            End Get
            Set(value As String)
                _myExpFob = value
            End Set
        End Property

        Public Property MyExpInsurance As String
            Get
                Return _myExpInsurance
            End Get
            Set(value As String)
                _myExpInsurance = value
            End Set
        End Property

        Public Property MyExpRemark5 As String
            Get
                Return _myExpRemark5
            End Get
            Set(value As String)
                _myExpRemark5 = value
            End Set
        End Property

        ''' <summary>
        ''' MyCases is declared after every other property although its field is near the top.
        ''' Declaration order has no effect on behaviour, and like MyDueDays it accepts any Double,
        ''' including fractions.
        ''' </summary>
        Public Property MyCases As Double
            Get
                Return _myCases
            End Get
            Set(value As Double)
                _myCases = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds bill-level amounts as separate Doubles that all start at 0, and none is calculated
    ''' from another. For example, setting Subtotal to 1000 and RoundOff to 0.4 leaves Netbillamount
    ''' at 0 until a caller assigns it.
    ''' </summary>
    Public Class TranTotals
        ''' <summary>
        ''' SubTotalForBillDiscount1 and SubTotalForBillDiscount2 are stored apart from Subtotal.
        ''' Nothing here copies or compares them, so each must be set explicitly by the code that
        ''' computes the bill.
        ''' </summary>
        Public Property SubTotalForBillDiscount1 As Double
            Get
                Return _subTotalForBillDiscount1
            End Get
            Set(value As Double)
                _subTotalForBillDiscount1 = value
            End Set
        End Property

        Public Property SubTotalForBillDiscount2 As Double
            Get
                Return _subTotalForBillDiscount2
            End Get
            Set(value As Double)
                _subTotalForBillDiscount2 = value
            End Set
        End Property

        ''' <summary>
        ''' Bddisamo, Addisamo and Cddisamo are independent amounts. None of them feeds
        ''' Totalbilldiscount, Totalbilldiscount2 or Totalitemdisc automatically.
        ''' </summary>
        Public Property Bddisamo As Double
            Get
                Return _bddisamo
            End Get
            Set(value As Double)
                _bddisamo = value
            End Set
        End Property

        Public Property Itemtaxamo As Double
            Get
                Return _itemtaxamo
            End Get
            Set(value As Double)
                _itemtaxamo = value
            End Set
        End Property

        Public Property Itemdisamo1 As Double
            Get
                Return _itemdisamo1
            End Get
            Set(value As Double)
                _itemdisamo1 = value
            End Set
        End Property

        ''' <summary>
        ''' TotalTAXPAID is not derived from TotalSgstAmount, TotalCgstAmount and TotalIgstAmount. A
        ''' caller wanting 90 + 90 + 0 = 180 here must compute that sum and assign 180 itself.
        ''' </summary>
        Public Property TotalTAXPAID As Double
            Get
                Return _totalTAXPAID
            End Get
            Set(value As Double)
                _totalTAXPAID = value
            End Set
        End Property

        Public Property OtherTotal As Double
            Get
                Return _otherTotal
            End Get
            Set(value As Double)
                _otherTotal = value
            End Set
        End Property

        Public Property Totalvat As Double
            Get
                Return _totalvat
            End Get
            Set(value As Double)
                _totalvat = value
            End Set
        End Property

        ''' <summary>
        ''' Billdis1 and Billdis2 sit beside Totalbilldiscount and Totalbilldiscount2 with no link
        ''' between the pairs. Updating one value leaves the matching total unchanged.
        ''' </summary>
        Public Property Billdis2 As Double
            Get
                Return _billdis2
            End Get
            Set(value As Double)
                _billdis2 = value
            End Set
        End Property

        Public Property Billdis1 As Double
            Get
                Return _billdis1
            End Get
            Set(value As Double)
                _billdis1 = value
            End Set
        End Property

        Public Property Subtotal As Double
            Get
                Return _subtotal
            End Get
            Set(value As Double)
                _subtotal = value
            End Set
        End Property

        ''' <summary>
        ''' RoundOff is stored as given, positive or negative, and nothing here adds it to any other
        ''' amount. To show a net figure of 1235 from 1234.6, a caller must store 0.4 here and 1235
        ''' in Netbillamount itself.
        ''' </summary>
        Public Property RoundOff As Double
            Get
                Return _roundOff
            End Get
            Set(value As Double)
                _roundOff = value
            End Set
        End Property

        Public Property Netbillamount As Double
            Get
                Return _netbillamount
            End Get
            Set(value As Double)
                _netbillamount = value
            End Set
        End Property

        Public Property Totalitemdisc As Double
            Get
                Return _totalitemdisc
            End Get
            Set(value As Double)
                _totalitemdisc = value
            End Set
        End Property

        Public Property Totalbilldiscount As Double
            Get
                Return _totalbilldiscount
            End Get
            Set(value As Double)
                _totalbilldiscount = value
            End Set
        End Property

        Public Property Totalbilldiscount2 As Double
            Get
                Return _totalbilldiscount2
            End Get
            Set(value As Double)
                _totalbilldiscount2 = value
            End Set
        End Property

        ''' <summary>
        ''' Gtotal is independent of Subtotal and Netbillamount. Reading it returns only what was
        ''' last assigned, or 0 on a new instance.
        ''' </summary>
        Public Property Gtotal As Double
            Get
                Return _gtotal
            End Get
            Set(value As Double)
                _gtotal = value
            End Set
        End Property

        ''' <summary>
        ''' TotalTAXABLE and TotalEXEMPTED are stored separately. Their sum is not checked against
        ''' Subtotal or Gtotal.
        ''' </summary>
        Public Property TotalTAXABLE As Double
            Get
                Return _totalTAXABLE
            End Get
            Set(value As Double)
                _totalTAXABLE = value
            End Set
        End Property

        Public Property TotalEXEMPTED As Double
            Get
                Return _totalEXEMPTED
            End Get
            Set(value As Double)
                _totalEXEMPTED = value
            End Set
        End Property

        ''' <summary>
        ''' Itemdisamo1 and Itemdisamo2 are kept apart. Neither updates Totalitemdisc or Itemtaxamo
        ''' when set.
        ''' </summary>
        Public Property Itemdisamo2 As Double
            Get
                Return _itemdisamo2
            End Get
            Set(value As Double)
                _itemdisamo2 = value
            End Set
        End Property

        Public Property Addisamo As Double
            Get
                Return _addisamo
            End Get
            Set(value As Double)
                _addisamo = value
            End Set
        End Property

        Public Property Cddisamo As Double
            Get
                Return _cddisamo
            End Get
            Set(value As Double)
                _cddisamo = value
            End Set
        End Property

        Public Property TotalSgstAmount As Double
            Get
                Return _totalSgstAmount
            End Get
            Set(value As Double)
                _totalSgstAmount = value
            End Set
        End Property

        Public Property TotalCgstAmount As Double
            Get
                Return _totalCgstAmount
            End Get
            Set(value As Double)
                _totalCgstAmount = value
            End Set
        End Property

        Public Property TotalIgstAmount As Double
            Get
                Return _totalIgstAmount
            End Get
            Set(value As Double)
                _totalIgstAmount = value
            End Set
        End Property

        ''' <summary>
        ''' TotalExtraSSex and TotalLBT start at 0 like every total here. A bill that never sets
        ''' them reads as zero, which cannot be told apart from a real zero amount.
        ''' </summary>
        Public Property TotalExtraSSex As Double
            Get
                Return _totalExtraSSex
            End Get
            Set(value As Double)
                _totalExtraSSex = value
            End Set
        End Property

        Public Property TotalLBT As Double
            Get
                Return _totalLBT
            End Get
            Set(value As Double)
                _totalLBT = value
            End Set
        End Property


        ''' <summary>
        ''' These explicit 0 initialisers match the default value of a Double field, so they record
        ''' the starting state rather than change it. This class has no reset method, so a fresh
        ''' TranTotals is the way to get all-zero totals.
        ''' </summary>
        Private _subTotalForBillDiscount1 As Double = 0
        Private _subTotalForBillDiscount2 As Double = 0
        Private _bddisamo As Double = 0
        Private _itemtaxamo As Double = 0
        Private _itemdisamo1 As Double = 0
        Private _totalTAXPAID As Double = 0
        Private _otherTotal As Double = 0
        Private _totalvat As Double = 0
        Private _billdis2 As Double = 0
        Private _billdis1 As Double = 0
        Private _subtotal As Double = 0
        Private _roundOff As Double = 0
        Private _netbillamount As Double = 0
        Private _totalitemdisc As Double = 0
        Private _totalbilldiscount As Double = 0
        Private _totalbilldiscount2 As Double = 0
        Private _gtotal As Double = 0
        Private _totalTAXABLE As Double = 0
        Private _totalEXEMPTED As Double = 0
        Private _itemdisamo2 As Double = 0
        Private _addisamo As Double = 0
        Private _cddisamo As Double = 0
        Private _totalSgstAmount As Double = 0
        Private _totalCgstAmount As Double = 0
        Private _totalIgstAmount As Double = 0
        Private _totalExtraSSex As Double = 0
        Private _totalLBT As Double = 0
    End Class

End Module
