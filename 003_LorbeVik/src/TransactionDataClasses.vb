''' <summary>
''' Defines plain data holders for transaction records, with no logic beyond default values.
''' MdisTransactionClass groups related values into nested objects for taxes, discount, other
''' add/less, transport, export and excise duty. DisTransactionClass does the same with its own
''' quantity, discount, taxes and excise duty objects. PayModesClass, AccountVoucherClass and
''' GstAccountVoucherClass are flat records, and AccountVoucherWithGstClass carries a list of each
''' of the last two. These classes share no state and need no particular order of calls, and no
''' property computes its value from another, so every total and amount must be filled in by the
''' code that uses them. Because the classes are nested in a Module, Visual Basic makes them
''' reachable without the module name.
''' </summary>
Module TransactionDataClasses
#Region "Mdis Class"


    ''' <summary>
    ''' Each String property starts as String.Empty and each Double as 0, so a new instance never
    ''' returns Nothing from these scalar members. Callers can read any field before setting it
    ''' without a null check.
    ''' </summary>
    Public Class MdisTransactionClass
        ''' <summary>
        ''' This field and the one below back the two properties written out in full further down.
        ''' They start as an empty string and False, the same defaults the auto-properties use.
        ''' </summary>
        Private _deleteVouchers As String = String.Empty
        Private _meAsChallan As Boolean = False
        Public Property Unid As String = String.Empty
        Public Property Invtype As String = String.Empty
        Public Property Type As String = String.Empty
        Public Property Codep As String = String.Empty
        Public Property Ccode As String = String.Empty
        Public Property Dcode As String = String.Empty
        ''' <summary>
        ''' Voucher and Svoucher are Double even though they are used like counters elsewhere in
        ''' this module. Whole numbers stay exact in a Double up to 9,007,199,254,740,992, so
        ''' equality tests on integral voucher values behave as expected within that range.
        ''' </summary>
        Public Property Voucher As Double = 0
        Public Property Svoucher As Double = 0
        Public Property Godwon As String = String.Empty
        Public Property Godwonto As String = String.Empty
        Public Property Ceby As String = String.Empty
        Public Property Cedt As String = String.Empty
        Public Property Cmby As String = String.Empty
        Public Property Cmdt As String = String.Empty
        ''' <summary>
        ''' Each new instance builds its own Taxes object through the initializer, so code can write
        ''' trx.Taxes.Igstt = 5 straight away without calling New first. The setter is public,
        ''' though, so assigning Nothing later would make such chained access fail.
        ''' </summary>
        Public Property Taxes As MdisTansationTaxesClass = New MdisTansationTaxesClass()
        Public Property Discount As MdisTransactionDiscountClass = New MdisTransactionDiscountClass()
        Public Property Round As Double = 0
        Public Property Cash As Double = 0
        ''' <summary>
        ''' Final is a stored value only. Nothing here derives it from Round, Cash, Taxes or
        ''' Discount, so these fields stay consistent only if the caller keeps them in step.
        ''' </summary>
        Public Property Final As Double = 0
        Public Property Ltype As String = String.Empty
        Public Property Account As String = String.Empty
        Public Property Status As String = String.Empty
        Public Property Mr As String = String.Empty
        Public Property Area As String = String.Empty
        Public Property Rout As String = String.Empty
        ''' <summary>
        ''' OtherAddLess, TransportDetail, ExportDetail and ExciseDuty are set up the same way as
        ''' Taxes. Each transaction gets its own child objects, and copying a reference from one
        ''' transaction to another would share a single child object between both.
        ''' </summary>
        Public Property OtherAddLess As MdisTransactionOtherAddLessClass = New MdisTransactionOtherAddLessClass()
        Public Property TransportDetail As MdisTransactionTransportDetailClass = New MdisTransactionTransportDetailClass()
        Public Property ExportDetail As MdisTransactionExportDetailClass = New MdisTransactionExportDetailClass()
        Public Property Gene1 As String = String.Empty
        Public Property Gene2 As String = String.Empty
        Public Property Gene3 As String = String.Empty
        Public Property Gene4 As String = String.Empty
        Public Property Gene5 As String = String.Empty
        Public Property Gene6 As String = String.Empty
        Public Property Isbachat As String = String.Empty
        Public Property Cardno As String = String.Empty
        Public Property Rfndexia As Double = 0
        Public Property ExciseDuty As MdisTransactionExciseDutyClass = New MdisTransactionExciseDutyClass()
        Public Property Canc As String = String.Empty
        Public Property Uncheck As String = String.Empty
        ''' <summary>
        ''' These five amount fields are independent Doubles. No sum or balance between AmtRcv,
        ''' AmtCard1, AmtCard2, AmtCheque and AmtRtn is enforced here.
        ''' </summary>
        Public Property AmtRcv As Double = 0
        Public Property AmtCard1 As Double = 0
        Public Property AmtCard2 As Double = 0
        Public Property AmtCheque As Double = 0
        Public Property AmtRtn As Double = 0
        Public Property PrtNo As String = String.Empty
        Public Property Sexiamo As Double = 0
        Public Property Syncs As String = String.Empty
        Public Property Misc4 As String = String.Empty
        Public Property Entryno As String = String.Empty
        Public Property Chlno As String = String.Empty
        ''' <summary>
        ''' PDate, [Date] and Chdate hold dates as strings with no format checking. Comparing or
        ''' sorting them needs parsing by the caller, because string order differs from date order
        ''' for most formats.
        ''' </summary>
        Public Property PDate As String = String.Empty
        ''' <summary>
        ''' The brackets escape the name, because Date is a Visual Basic keyword. Without them the
        ''' line would not compile.
        ''' </summary>
        Public Property [Date] As String = String.Empty
        Public Property Vcn As String = String.Empty
        ''' <summary>
        ''' Written out in full over _meAsChallan, but it behaves exactly like an auto-property. It
        ''' has no validation or side effects, and it defaults to False.
        ''' </summary>
        Public Property MeAsChallan As Boolean
            Set(ByVal value As Boolean)
                _meAsChallan = value
            End Set
            Get
                Return _meAsChallan
            End Get
        End Property
        ''' <summary>
        ''' Also a plain pass-through to _deleteVouchers. It starts as an empty string, and the
        ''' class never splits or parses it.
        ''' </summary>
        Public Property DeleteVouchers As String
            Get
                Return _deleteVouchers
            End Get
            Set(ByVal value As String)
                _deleteVouchers = value
            End Set
        End Property
        Public Property Chdate As String = String.Empty
        Public Property Challan As String = String.Empty
        ''' <summary>
        ''' VcnOld and InvtypeOld sit alongside Vcn and Invtype, but the class never copies the
        ''' current values into them. Both pairs have to be set explicitly by the caller.
        ''' </summary>
        Public Property VcnOld As String = String.Empty
        Public Property InvtypeOld As String = String.Empty
    End Class

    ''' <summary>
    ''' Holds the tax values for an MdisTransactionClass instance. Salun, Taxun and Tax are strings,
    ''' while the amount fields are Doubles defaulting to 0.
    ''' </summary>
    Public Class MdisTansationTaxesClass
        Public Property Salun As String = String.Empty
        Public Property Taxun As String = String.Empty
        Public Property Tax As String = String.Empty
        Public Property Amountp As Double = 0
        Public Property Amounte As Double = 0
        Public Property Amountt As Double = 0
        Public Property Taxamo As Double = 0
        Public Property Igstt As Double = 0
        Public Property Sgstt As Double = 0
        Public Property Cgstt As Double = 0
    End Class

    ''' <summary>
    ''' Uses a "hed" string next to each pair of Double fields. Bedonp is a String here but a Double
    ''' in DisTransactionExciseDutyClass, so copying between the two needs an explicit conversion.
    ''' </summary>
    Public Class MdisTransactionExciseDutyClass
        Public Property Bedonp As String = String.Empty
        Public Property Assval As Double = 0
        Public Property Bedhed As String = String.Empty
        Public Property Bedp As Double = 0
        Public Property Beda As Double = 0
        Public Property Ecesshed As String = String.Empty
        Public Property Ecessp As Double = 0
        Public Property Ecessa As Double = 0
        Public Property Hecesshed As String = String.Empty
        Public Property Hecessp As Double = 0
        Public Property Hecessa As Double = 0

    End Class

    ''' <summary>
    ''' Discount values at the MdisTransactionClass level, all Doubles starting at 0.
    ''' </summary>
    Public Class MdisTransactionDiscountClass
        Public Property Itemdis As Double = 0
        Public Property Addis As Double = 0
        Public Property Bddis As Double = 0
        Public Property Addisamo As Double = 0
        Public Property Bddisamo As Double = 0
        ''' <summary>
        ''' The parent also exposes this object through a property named Discount, so the value is
        ''' reached as trx.Discount.Discount.
        ''' </summary>
        Public Property Discount As Double = 0
    End Class

    ''' <summary>
    ''' Offers exactly three fixed slots, each made of a name, code, amount and effect with the same
    ''' suffix number. A fourth entry would need new properties rather than a list item. Otheffect
    ''' is a free string, and nothing here applies the amount according to it.
    ''' </summary>
    Public Class MdisTransactionOtherAddLessClass
        Public Property Othname1 As String = String.Empty
        Public Property Othcode1 As String = String.Empty
        Public Property Othamt1 As Double = 0
        Public Property Otheffect1 As String = String.Empty
        Public Property Othname2 As String = String.Empty
        Public Property Othcode2 As String = String.Empty
        Public Property Othamt2 As Double = 0
        Public Property Otheffect2 As String = String.Empty
        Public Property Othname3 As String = String.Empty
        Public Property Othcode3 As String = String.Empty
        Public Property Othamt3 As Double = 0
        Public Property Otheffect3 As String = String.Empty

    End Class
    ''' <summary>
    ''' Transport and document details for an MdisTransactionClass instance. Apart from Duedays and
    ''' Nocs, every field is a String, including all the date fields, so date checks fall to the
    ''' caller.
    ''' </summary>
    Public Class MdisTransactionTransportDetailClass
        Public Property Form As String = String.Empty
        Public Property Formno As String = String.Empty
        ''' <summary>
        ''' Duedays is a Double defaulting to 0, so a 0 cannot be told apart from "not set".
        ''' </summary>
        Public Property Duedays As Double = 0
        Public Property Ewaybill As String = String.Empty
        Public Property Ewaybilldate As String = String.Empty
        Public Property EInvoiceNo As String = String.Empty
        Public Property EInvoiceDate As String = String.Empty
        Public Property IRN As String = String.Empty
        Public Property Transport As String = String.Empty
        Public Property Docu1 As String = String.Empty
        Public Property Docu2 As String = String.Empty
        Public Property Lrno As String = String.Empty
        Public Property Lrda As String = String.Empty
        Public Property Nocs As Double = 0
        Public Property Pm As String = String.Empty
        Public Property Book As String = String.Empty
        Public Property Orn As String = String.Empty
        Public Property Odate As String = String.Empty
        Public Property Remark1 As String = String.Empty
        Public Property Remark2 As String = String.Empty
        Public Property Remark3 As String = String.Empty
        Public Property Remark4 As String = String.Empty
        Public Property Isuedate As String = String.Empty
        Public Property Removdate As String = String.Empty
        Public Property Salinvno As String = String.Empty
        Public Property Salinvdt As String = String.Empty
        Public Property Crnorem As String = String.Empty
        Public Property TransMode As String = String.Empty
        Public Property SubSupplyType As String = String.Empty

    End Class

    ''' <summary>
    ''' Every export field is a String, including ExpGrossWgt, ExpFOB and ExpInsur. Any arithmetic
    ''' on them requires parsing, and an empty default will fail Double.Parse.
    ''' </summary>
    Public Class MdisTransactionExportDetailClass
        Public Property ExpPayment As String = String.Empty
        Public Property ExpLCNo As String = String.Empty
        Public Property ExpOriginCountry As String = String.Empty
        Public Property ExpDestCountry As String = String.Empty
        Public Property ExpPortLoading As String = String.Empty
        Public Property ExpPortDischarge As String = String.Empty
        Public Property ExpPreCariage As String = String.Empty
        Public Property ExpPlaceReceipt As String = String.Empty
        Public Property ExpFinalDest As String = String.Empty
        Public Property ExpBLNo As String = String.Empty
        Public Property ExpGrossWgt As String = String.Empty
        Public Property ExpFlighNo As String = String.Empty
        Public Property ExpFOB As String = String.Empty
        Public Property ExpInsur As String = String.Empty
        Public Property ExpRemark5 As String = String.Empty

    End Class

#End Region

#Region "Dis Class"
    ''' <summary>
    ''' Uses the same identifying fields as MdisTransactionClass: Unid, Vcn, Voucher, Codep and
    ''' [Date]. Nothing in these classes links instances together, so any tie between them rests on
    ''' matching those values.
    ''' </summary>
    Public Class DisTransactionClass
        Public Property Unid As String = String.Empty
        Public Property Flg As String = String.Empty
        Public Property Flag As String = String.Empty
        Public Property Vcn As String = String.Empty
        Public Property [Date] As String = String.Empty
        Public Property Voucher As Double = 0
        Public Property Codep As String = String.Empty
        ''' <summary>
        ''' Code is a Double, unlike the string Codep, so numeric codes lose any leading zeros.
        ''' </summary>
        Public Property Code As Double = 0
        Public Property Pack As Double = 0
        Public Property Ssex As Double = 0
        Public Property Nera As String = String.Empty
        ''' <summary>
        ''' Quantity, Discount, Taxes and ExciseDuty are created fresh per instance by their
        ''' initializers, so nested assignments such as line.Quantity.Qty = 2 work on a new object.
        ''' </summary>
        Public Property Quantity As DisTransactionQuantityClass = New DisTransactionQuantityClass()
        Public Property Sed As Double = 0
        Public Property Mrp As Double = 0
        Public Property Rate As Double = 0
        Public Property Lprate As Double = 0
        Public Property Sfrate As Double = 0
        Public Property Discount As DisTransactionDiscountClass = New DisTransactionDiscountClass()
        Public Property Othexp As String = String.Empty
        Public Property Batch As String = String.Empty
        Public Property Exp As String = String.Empty
        Public Property Mfd As String = String.Empty
        Public Property Mfrmisc1 As String = String.Empty
        Public Property Taxes As DisTransactionTaxesClass = New DisTransactionTaxesClass()
        Public Property ExciseDuty As DisTransactionExciseDutyClass = New DisTransactionExciseDutyClass()
        ''' <summary>
        ''' Rate_qty, Rate_qty_dis, Amount and Ammmount are four separate stored Doubles. None is
        ''' computed from Rate or Quantity here.
        ''' </summary>
        Public Property Rate_qty As Double = 0
        Public Property Rate_qty_dis As Double = 0
        Public Property Amount As Double = 0
        Public Property Ammmount As Double = 0
        Public Property Misc1 As String = String.Empty
        Public Property Misc2 As String = String.Empty
        Public Property Misc3 As String = String.Empty
        Public Property Mfritem As String = String.Empty
        Public Property Godwon As String = String.Empty
        Public Property Clmamt As Double = 0
        Public Property Clmqty As Double = 0
        Public Property Rem1 As String = String.Empty
        Public Property Rem2 As String = String.Empty
        Public Property Rem3 As String = String.Empty
        Public Property Rem4 As String = String.Empty
        Public Property Rem5 As String = String.Empty
        Public Property Rem6 As String = String.Empty
        Public Property Rem7 As String = String.Empty
        Public Property Rem8 As String = String.Empty
        Public Property Sph As String = String.Empty
        Public Property Cyl As String = String.Empty
        Public Property Axis As String = String.Empty
        Public Property Addd As String = String.Empty
        Public Property Mr As String = String.Empty
        Public Property Area As String = String.Empty
        Public Property Rout As String = String.Empty
        Public Property Asm As String = String.Empty
        Public Property Rsm As String = String.Empty
        Public Property Misc4 As String = String.Empty
        Public Property Misc5 As String = String.Empty
        Public Property Ceby As String = String.Empty
        Public Property Cedt As String = String.Empty
        Public Property Cmby As String = String.Empty
        Public Property Cmdt As String = String.Empty
        Public Property Uncheck As String = String.Empty
        Public Property Mtype As String = String.Empty
        Public Property Isbachat As String = String.Empty
        Public Property Cardno As String = String.Empty
        Public Property Challan As String = String.Empty
        ''' <summary>
        ''' Bracketed because CDate is a Visual Basic keyword, the conversion function. The property
        ''' itself is an ordinary String.
        ''' </summary>
        Public Property [Cdate] As String = String.Empty

    End Class

    ''' <summary>
    ''' Qty and Free are separate fields. QtyOnUnit is a String kept next to the numeric measure
    ''' fields WtQty, HtQty, LnQty and PcsQty.
    ''' </summary>
    Public Class DisTransactionQuantityClass
        Public Property Qty As Double = 0
        Public Property Free As Double = 0
        Public Property WtQty As Double = 0
        Public Property HtQty As Double = 0
        Public Property LnQty As Double = 0
        Public Property PcsQty As Double = 0
        Public Property QtyOnUnit As String = String.Empty
    End Class

    ''' <summary>
    ''' Percentage and amount fields come in numbered pairs (Disc1 with Discamo1, Disc2 with
    ''' Discamo2). The class does not derive one member of a pair from the other.
    ''' </summary>
    Public Class DisTransactionDiscountClass
        Public Property Disc1 As Double = 0
        Public Property Discamo1 As Double = 0
        Public Property Disc2 As Double = 0
        Public Property Discamo2 As Double = 0
        Public Property Svdis As Double = 0
        Public Property VdisT1 As String = String.Empty
        Public Property VdisT2 As String = String.Empty
        Public Property Svdis1 As Double = 0
        Public Property Vdisamo As Double = 0
        Public Property Addis As Double = 0
        Public Property Bddis As Double = 0
        Public Property Addisamo As Double = 0
        Public Property Bddisamo As Double = 0
        Public Property Abcsamo As Double = 0
    End Class

    ''' <summary>
    ''' Tax fields for a DisTransactionClass line. Apart from the Tax string, all are Doubles
    ''' starting at 0, and no total across them is kept.
    ''' </summary>
    Public Class DisTransactionTaxesClass
        Public Property Ssta As Double = 0
        Public Property Tax As String = String.Empty
        Public Property Sstaamo As Double = 0
        Public Property Igstt As Double = 0
        Public Property Igstp As Double = 0
        Public Property Sgstt As Double = 0
        Public Property Sgstp As Double = 0
        Public Property Cgstt As Double = 0
        Public Property Cgstp As Double = 0
        Public Property Lbtp As Double = 0
        Public Property Lbta As Double = 0
    End Class

    ''' <summary>
    ''' Bedyn is the only String member. Every other field, including Bedonp, is a Double here, and
    ''' Exiamo is not derived from the other amounts.
    ''' </summary>
    Public Class DisTransactionExciseDutyClass
        Public Property Bedyn As String = String.Empty
        Public Property Bedonp As Double = 0
        Public Property Assval As Double = 0
        Public Property Bedp As Double = 0
        Public Property Beda As Double = 0
        Public Property Ecessp As Double = 0
        Public Property Ecessa As Double = 0
        Public Property Hecessp As Double = 0
        Public Property Hecessa As Double = 0
        Public Property Exiamo As Double = 0
    End Class
    ''' <summary>
    ''' Payment record keyed by the same Unid, Voucher, Vcn and [Date] fields as the transaction
    ''' classes.
    ''' </summary>
    Public Class PayModesClass
        Public Property Unid As String = String.Empty
        Public Property Voucher As Double = 0
        Public Property Vcn As String = String.Empty
        Public Property [Date] As String = String.Empty
        Public Property Codep As String = String.Empty
        Public Property Ordno As String = String.Empty
        ''' <summary>
        ''' Amount, Retamo and Netamo are stored independently. Netamo is not computed from the
        ''' other two.
        ''' </summary>
        Public Property Amount As Double = 0
        Public Property Retamo As Double = 0
        Public Property Netamo As Double = 0
        Public Property Ceby As String = String.Empty
        Public Property Cedt As String = String.Empty
        Public Property Cmby As String = String.Empty
        Public Property Cmdt As String = String.Empty
        Public Property Mf1 As String = String.Empty
        Public Property Mf2 As String = String.Empty
    End Class

#End Region

#Region "Accounting Class"
    ''' <summary>
    ''' Flat record with a mix of types. E_date is a DateTime while Cdt, Mdt and Rdate are strings,
    ''' so only E_date can be compared as a date without parsing.
    ''' </summary>
    Public Class AccountVoucherClass
        Public Property Unid As String = String.Empty
        Public Property Voucher As Double = 0
        Public Property Pcode As String = String.Empty
        ''' <summary>
        ''' A DateTime auto-property with no initializer defaults to DateTime.MinValue, 1 January
        ''' 0001. An unset date therefore looks like a real but extreme value rather than a missing
        ''' one.
        ''' </summary>
        Public Property E_date As DateTime
        Public Property Cd As String = String.Empty
        ''' <summary>
        ''' Debit and Credit are Strings, not numbers. Summing them needs a conversion, and the
        ''' String.Empty default will not parse as a number.
        ''' </summary>
        Public Property Debit As String = String.Empty
        Public Property Credit As String = String.Empty
        Public Property Pcode1 As String = String.Empty
        Public Property Ceby As String = String.Empty
        Public Property Cdt As String = String.Empty
        Public Property Cmby As String = String.Empty
        Public Property Mdt As String = String.Empty
        ''' <summary>
        ''' E_no, Eno, EntrySno, Icode, Iqty, Irate, No1 and No5 are all Doubles starting at 0.
        ''' Nothing in the class relates them to each other.
        ''' </summary>
        Public Property E_no As Double = 0
        Public Property Eno As Double = 0
        Public Property Book As String = String.Empty
        Public Property Type As String = String.Empty
        Public Property Remark As String = String.Empty
        Public Property Remark1 As String = String.Empty
        Public Property Mr As String = String.Empty
        Public Property Syncs As String = String.Empty
        Public Property Gene1 As String = String.Empty
        Public Property Ccode As String = String.Empty
        Public Property Icode As Double = 0
        Public Property Iqty As Double = 0
        Public Property Irate As Double = 0
        Public Property No5 As Double = 0
        Public Property Ordno As String = String.Empty
        Public Property TempLedgerPCode1 As String = String.Empty
        Public Property Vchno As String = String.Empty
        Public Property Bankn As String = String.Empty
        Public Property Bankb As String = String.Empty
        Public Property Pdc As String = String.Empty
        Public Property Rdate As String = String.Empty
        Public Property Chqno As String = String.Empty
        Public Property Remark3 As String = String.Empty
        Public Property No1 As Double = 0
        Public Property Entryno As String = String.Empty
        Public Property EntrySno As Double = 0
    End Class
    ''' <summary>
    ''' Flat record sharing Voucher, Unid, Vchno and Vcn with AccountVoucherClass, which allows the
    ''' two kinds of record to be matched by value.
    ''' </summary>
    Public Class GstAccountVoucherClass
        Public Property Voucher As Double = 0
        Public Property Unid As String = String.Empty
        Public Property Vchno As String = String.Empty
        Public Property Vcn As String = String.Empty
        Public Property Pcode As String = String.Empty
        ''' <summary>
        ''' Like E_date above, Pdate is a DateTime without an initializer, so it starts at
        ''' DateTime.MinValue. Invdate, by contrast, is a String.
        ''' </summary>
        Public Property Pdate As DateTime
        Public Property Etype As String = String.Empty
        ''' <summary>
        ''' Hsnid is a Double, while Hsncode is a String starting empty.
        ''' </summary>
        Public Property Hsnid As Double = 0
        Public Property Gsttype As String = String.Empty
        Public Property Igstp As Double = 0
        Public Property Sgstp As Double = 0
        Public Property Cgstp As Double = 0
        Public Property Qty As Double = 0
        Public Property Unit As String = String.Empty
        Public Property Amount As Double = 0
        Public Property Taxable As Double = 0
        Public Property Igsta As Double = 0
        Public Property Sgsta As Double = 0
        Public Property Cgsta As Double = 0
        Public Property Cedt As String = String.Empty
        Public Property Ceby As String = String.Empty
        Public Property Cmby As String = String.Empty
        Public Property Cmdt As String = String.Empty
        Public Property Srno As Double = 0
        Public Property Mybook As String = String.Empty
        Public Property Mytype As String = String.Empty
        Public Property Pname As String = String.Empty
        Public Property Hsncode As String = String.Empty
        Public Property Pamount As Double = 0
        Public Property Invno As String = String.Empty
        Public Property Invdate As String = String.Empty
    End Class
    ''' <summary>
    ''' Bundles the two record types into one object. Both lists are created empty by their
    ''' initializers, so callers can call Add immediately, and an empty bundle reports Count 0
    ''' rather than Nothing.
    ''' </summary>
    Public Class AccountVoucherWithGstClass
        ''' <summary>
        ''' The two lists are independent. Nothing keeps their lengths or order aligned, so a given
        ''' GstAccountVoucherClass entry is not tied to the AccountVoucherClass entry at the same
        ''' index.
        ''' </summary>
        Public Property AccountVoucherListClass As List(Of AccountVoucherClass) = New List(Of AccountVoucherClass)
        Public Property GstAccountVoucherListClass As List(Of GstAccountVoucherClass) = New List(Of GstAccountVoucherClass)
    End Class
#End Region

End Module
