' Plain data classes describe a transaction record: its header, taxes, discounts, three add/less
' charge slots, transport, excise and export details, and sales item lines. The classes contain no
' methods or validation, only auto-properties, and they never compute one value from another.
' Apart from the JSON wrapper, every property starts at a known default: strings at String.Empty,
' doubles at 0.0, booleans at False. Every nested detail object is built when its owning
' transaction is built. A caller can therefore read or set any field, or any sub-field, on a fresh
' instance without checking for Nothing first.
Partial Module transactionmodule

    ''' <summary>
    ''' Carries a text payload together with a key and a file name. Unlike every other class here,
    ''' its properties have no initializers, so each one is Nothing until a caller assigns it.
    ''' </summary>
    Public Class AlmeviaJson
        Public Property MyJson As String
        Public Property ApiKey As String
        Public Property FileName As String
    End Class
    ''' <summary>
    ''' One instance describes one item line. Every value is held as text, including quantities,
    ''' rates, percentages and amounts, so any arithmetic needs parsing first. The empty default is
    ''' not a number, so parsing an unset field must be allowed to fail.
    ''' </summary>
    Public Class AlmeviaSalesItemList         'MD Class for Item list 
        Public Property ItemCode As String = String.Empty
        Public Property ItemName As String = String.Empty
        Public Property MRP As String = String.Empty
        Public Property Rate As String = String.Empty
        ''' <summary>
        ''' Quantity, Rate, DiscountAmount and TotalAmount are stored independently. Nothing here
        ''' checks that the total agrees with the quantity, rate and discount, so whoever fills the
        ''' line must keep them consistent.
        ''' </summary>
        Public Property Quantity As String = String.Empty
        Public Property UOM As String = String.Empty
        Public Property GST As String = String.Empty
        Public Property CESS As String = String.Empty
        Public Property DiscountPer As String = String.Empty
        Public Property DiscountAmount As String = String.Empty
        Public Property TotalAmount As String = String.Empty
    End Class
    ''' <summary>
    ''' Header of one transaction. Each instance builds its own Taxes, Discount, OtherAddLess,
    ''' TransportDetail, ExportDetail and ExciseDuty objects, so two transactions never share a
    ''' nested object on construction. A setter can still replace one with Nothing or with an object
    ''' shared by another transaction.
    ''' </summary>
    Public Class MdisTransactionClass
        Public Property Unid As String = String.Empty
        Public Property Invtype As String = String.Empty
        Public Property Type As String = String.Empty
        Public Property Codep As String = String.Empty
        Public Property Ccode As String = String.Empty
        Public Property Dcode As String = String.Empty
        ''' <summary>
        ''' Voucher and Svoucher are doubles while most other identifiers are strings. Their 0.0
        ''' default cannot be told apart from an explicit zero.
        ''' </summary>
        Public Property Voucher As Double = 0.0
        Public Property Svoucher As Double = 0.0
        Public Property Godwon As String = String.Empty
        Public Property Godwonto As String = String.Empty
        Public Property Ceby As String = String.Empty
        Public Property Cedt As String = String.Empty
        Public Property Cmby As String = String.Empty
        Public Property Cmdt As String = String.Empty
        ''' <summary>
        ''' New here runs once per MdisTransactionClass instance, so Taxes.Igstt and similar
        ''' sub-fields can be assigned straight after construction.
        ''' </summary>
        Public Property Taxes As New MdisTansationTaxesClass
        Public Property Discount As New MdisTransactionDiscountClass
        Public Property Round As Double = 0.0
        Public Property Cash As Double = 0.0
        Public Property Final As Double = 0.0
        Public Property Ltype As String = String.Empty
        Public Property Account As String = String.Empty
        Public Property Status As String = String.Empty
        Public Property Mr As String = String.Empty
        Public Property Area As String = String.Empty
        Public Property Rout As String = String.Empty
        ''' <summary>
        ''' The add/less charges live in one object with fixed numbered slots, not in a collection.
        ''' </summary>
        Public Property OtherAddLess As New MdisTransactionOtherAddLessClass
        Public Property TransportDetail As New MdisTransactionTransportDetailClass
        Public Property ExportDetail As New MdisTransactionExportDetailClass
        Public Property Gene1 As String = String.Empty
        Public Property Gene2 As String = String.Empty
        Public Property Gene3 As String = String.Empty
        Public Property Gene4 As String = String.Empty
        Public Property Gene5 As String = String.Empty
        Public Property Gene6 As String = String.Empty
        Public Property Isbachat As String = String.Empty
        Public Property Cardno As String = String.Empty
        Public Property Rfndexia As Double = 0.0
        ''' <summary>
        ''' Excise data is kept in its own nested object, built like the others and never Nothing on
        ''' a fresh instance.
        ''' </summary>
        Public Property ExciseDuty As New MdisTransactionExciseDutyClass
        Public Property Canc As String = String.Empty
        Public Property Uncheck As String = String.Empty
        Public Property AmtRcv As Double = 0.0
        Public Property AmtCard1 As Double = 0.0
        Public Property AmtCard2 As Double = 0.0
        Public Property AmtCheque As Double = 0.0
        Public Property AmtRtn As Double = 0.0
        Public Property PrtNo As String = String.Empty
        Public Property Sexiamo As Double = 0.0
        Public Property Syncs As String = String.Empty
        Public Property Misc4 As String = String.Empty
        Public Property Entryno As String = String.Empty
        Public Property Chlno As String = String.Empty
        Public Property PDate As String = String.Empty
        ''' <summary>
        ''' Date is a Visual Basic keyword, so the property name needs brackets. Like PDate and
        ''' Chdate, it holds text, and no format is enforced.
        ''' </summary>
        Public Property [Date] As String = String.Empty
        Public Property Vcn As String = String.Empty
        ''' <summary>
        ''' The only Boolean on the header; it defaults to False.
        ''' </summary>
        Public Property MeAsChallan As Boolean = False
        Public Property DeleteVouchers As String = String.Empty
        Public Property Chdate As String = String.Empty
        Public Property Challan As String = String.Empty
        ''' <summary>
        ''' VcnOld and InvtypeOld sit beside Vcn and Invtype, but no code here links them. Each pair
        ''' must be set separately by the caller.
        ''' </summary>
        Public Property VcnOld As String = String.Empty
        Public Property InvtypeOld As String = String.Empty
    End Class
    ''' <summary>
    ''' Tax block: three text fields followed by amount fields as doubles, all starting at 0.0.
    ''' </summary>
    Public Class MdisTansationTaxesClass
        Public Property Salun As String = String.Empty
        Public Property Taxun As String = String.Empty
        Public Property Tax As String = String.Empty
        Public Property Amountp As Double = 0.0
        Public Property Amounte As Double = 0.0
        Public Property Amountt As Double = 0.0
        Public Property Taxamo As Double = 0.0
        ''' <summary>
        ''' Igstt, Sgstt and Cgstt are separate doubles. No rule here ties them to Taxamo or to each
        ''' other.
        ''' </summary>
        Public Property Igstt As Double = 0.0
        Public Property Sgstt As Double = 0.0
        Public Property Cgstt As Double = 0.0
    End Class
    ''' <summary>
    ''' Percentage and amount pairs such as Bedp and Beda are both stored. The amount is not derived
    ''' from Assval and the percentage, so both must be written.
    ''' </summary>
    Public Class MdisTransactionExciseDutyClass
        Public Property Bedonp As String = String.Empty
        Public Property Assval As Double = 0.0
        Public Property Bedhed As String = String.Empty
        Public Property Bedp As Double = 0.0
        Public Property Beda As Double = 0.0
        Public Property Ecesshed As String = String.Empty
        Public Property Ecessp As Double = 0.0
        Public Property Ecessa As Double = 0.0
        Public Property Hecesshed As String = String.Empty
        Public Property Hecessp As Double = 0.0
        Public Property Hecessa As Double = 0.0
    End Class
    ''' <summary>
    ''' The discount figures and amounts are plain doubles. Discount is not computed from the
    ''' others; it holds whatever the caller sets.
    ''' </summary>
    Public Class MdisTransactionDiscountClass
        Public Property Itemdis As Double = 0.0
        Public Property Addis As Double = 0.0
        Public Property Bddis As Double = 0.0
        Public Property Addisamo As Double = 0.0
        Public Property Bddisamo As Double = 0.0
        Public Property Discount As Double = 0.0
    End Class
    ''' <summary>
    ''' Exactly three slots, each with name, code, amount and effect. A fourth charge would need new
    ''' properties, not just more data. Unused slots keep empty strings and a zero amount.
    ''' </summary>
    Public Class MdisTransactionOtherAddLessClass
        Public Property Othname1 As String = String.Empty
        Public Property Othcode1 As String = String.Empty
        Public Property Othamt1 As Double = 0.0
        Public Property Otheffect1 As String = String.Empty
        Public Property Othname2 As String = String.Empty
        Public Property Othcode2 As String = String.Empty
        Public Property Othamt2 As Double = 0.0
        Public Property Otheffect2 As String = String.Empty
        Public Property Othname3 As String = String.Empty
        Public Property Othcode3 As String = String.Empty
        Public Property Othamt3 As Double = 0.0
        Public Property Otheffect3 As String = String.Empty
    End Class
    ''' <summary>
    ''' Most transport fields are text, including dates and document numbers. Only Duedays and Nocs
    ''' are doubles.
    ''' </summary>
    Public Class MdisTransactionTransportDetailClass
        Public Property Form As String = String.Empty
        Public Property Formno As String = String.Empty
        ''' <summary>
        ''' Duedays is a double, so fractional values are accepted as they stand.
        ''' </summary>
        Public Property Duedays As Double = 0.0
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
        Public Property Nocs As Double = 0.0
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
    ''' Every export field is text, including ones that hold figures.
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
        ''' <summary>
        ''' ExpGrossWgt and ExpFOB are strings, so callers must parse them before doing any sums.
        ''' </summary>
        Public Property ExpGrossWgt As String = String.Empty
        Public Property ExpFlighNo As String = String.Empty
        Public Property ExpFOB As String = String.Empty
        Public Property ExpInsur As String = String.Empty
        Public Property ExpRemark5 As String = String.Empty
    End Class

End Module
