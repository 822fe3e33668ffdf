' Defines the object graph that Newtonsoft.Json writes as one JSON document. GSTR1Data is the root
' and holds a list or an object for each section key. Each section nests transaction, invoice or
' note, item and item-detail classes, and their JsonProperty attributes fix the emitted key names.
' The two converters control how decimal amounts are written. IntegerOrFloatConverter is attached
' per property, so amounts in ItemDetails, Invoice.val and B2CSTransaction lose fractional zeros,
' while other decimals use the serializer's default decimal output. Every string starts empty or
' at a fixed literal and every collection starts as a new object, so a fresh root can be filled by
' adding to existing lists without null checks.
Imports Newtonsoft.Json

''' <summary>
''' Acts only as a container with no members of its own, so code elsewhere refers to each model as
''' GstR1Request plus the nested class name.
''' </summary>
Public Class GstR1Request
    ''' <summary>
    ''' Writes a Decimal as a raw, unquoted number with exactly two decimal places, and reads any
    ''' non-null token back through Convert.ToDecimal.
    ''' </summary>
    Public Class DecimalJsonConverter
        Inherits JsonConverter

        Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
            ' F2 pads or rounds to two places, so 5 becomes 5.00 and 12.5 becomes 12.50.
            ' WriteRawValue copies the text into the output unquoted and unchecked, so the
            ' formatted string must already be valid number text. DirectCast throws
            ' InvalidCastException if value is not a boxed Decimal.
            writer.WriteRawValue(DirectCast(value, Decimal).ToString("F2"))
        End Sub

        Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
            ' A JSON null yields Nothing. Any other token value, whether the reader produced an
            ' Int64, a Double or a string, goes through Convert.ToDecimal, which throws
            ' FormatException on a non-numeric string.
            Return If(reader.Value Is Nothing, Nothing, CObj(Convert.ToDecimal(reader.Value)))
        End Function

        Public Overrides Function CanConvert(objectType As Type) As Boolean
            ' Matches Decimal exactly and not Nullable(Of Decimal) when the converter is placed in
            ' a serializer's converter list.
            Return objectType = GetType(Decimal)
        End Function
    End Class

    ''' <summary>
    ''' Writes a number as a JSON integer when it has no fractional part and as a decimal otherwise,
    ''' so an amount of 100.00 comes out as 100 while 99.5 stays 99.5.
    ''' </summary>
    Public Class IntegerOrFloatConverter
        Inherits JsonConverter


        Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
            ' Converts both the Decimal properties this converter is attached to and a boxed
            ' Double, which CanConvert admits. A Double outside the Decimal range throws
            ' OverflowException here.
            Dim number As Decimal = Convert.ToDecimal(value)
            ' Decimal equality ignores scale, so 18.00 equals its truncation 18 and takes the
            ' integer path. -2.5 truncates toward zero to -2, which differs, so it takes the
            ' decimal path.
            If number = Decimal.Truncate(number) Then
                ' Convert.ToInt64 throws OverflowException for whole values beyond the Int64
                ' range, so such an amount cannot be written through this path.
                writer.WriteValue(Convert.ToInt64(number))
            Else
                writer.WriteValue(number)
            End If
        End Sub

        Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
            Throw New NotImplementedException()
        End Function

        Public Overrides Function CanConvert(objectType As Type) As Boolean
            ' Every attribute use in this class sits on a Decimal property. Double is accepted
            ' here too, and WriteJson handles it through Convert.ToDecimal.
            Return objectType = GetType(Double) OrElse objectType = GetType(Decimal)
        End Function
    End Class


    ''' <summary>
    ''' Detail object of Item, shared by the lines of Invoice, CreditDebitNote and CdnurTransaction.
    ''' All six amounts go through IntegerOrFloatConverter, so whole values leave as JSON integers
    ''' and the default of 0 is written as 0.
    ''' </summary>
    Public Class ItemDetails
        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("txval")>
        Public Property txval As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("rt")>
        Public Property rt As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("iamt")>
        Public Property iamt As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("camt")>
        Public Property camt As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("samt")>
        Public Property samt As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("csamt")>
        Public Property csamt As Decimal = 0
    End Class

    ''' <summary>
    ''' One numbered line of an invoice or note. num is written as given, so the caller does the
    ''' numbering, and ItmDet starts as an all-zero detail object rather than null.
    ''' </summary>
    Public Class Item
        <JsonProperty("num")>
        Public Property num As Integer = 0

        <JsonProperty("itm_det")>
        Public Property ItmDet As New ItemDetails()
    End Class

    ''' <summary>
    ''' Entry inside B2BTransaction.inv and the base of B2BAInvoice. Of its decimals, only val uses
    ''' IntegerOrFloatConverter, so diff_percent is written by the serializer's default decimal
    ''' handling.
    ''' </summary>
    Public Class Invoice
        <JsonProperty("etin")>
        Public Property etin As String = String.Empty

        ''' <summary>
        ''' flag, rchrg and InvTyp start at fixed letters that are written unless the caller assigns
        ''' other values. The strings left empty are written as empty strings rather than null under
        ''' default serializer settings.
        ''' </summary>
        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("inum")>
        Public Property inum As String = String.Empty

        <JsonProperty("idt")>
        Public Property idt As String = String.Empty

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("val")>
        Public Property val As Decimal = 0.0D

        <JsonProperty("pos")>
        Public Property pos As String = String.Empty

        <JsonProperty("diff_percent")>
        Public Property diff_percent As Decimal = 0.0D

        <JsonProperty("rchrg")>
        Public Property rchrg As String = "N"

        <JsonProperty("inv_typ")>
        Public Property InvTyp As String = "R"

        <JsonProperty("irngendate")>
        Public Property irngendate As String = String.Empty

        <JsonProperty("irn")>
        Public Property irn As String = String.Empty

        <JsonProperty("srctyp")>
        Public Property srctyp As String = String.Empty

        <JsonProperty("itms")>
        Public Property itms As New List(Of Item)()
    End Class

    ''' <summary>
    ''' Adds oinum and oidt to every Invoice property and is the element type of
    ''' B2BATransaction.inv.
    ''' </summary>
    Public Class B2BAInvoice
        Inherits Invoice

        <JsonProperty("oinum")>
        Public Property oinum As String = String.Empty

        <JsonProperty("oidt")>
        Public Property oidt As String = String.Empty
    End Class

    ''' <summary>
    ''' Groups invoices under one ctin. Nothing here stops two transactions from sharing a ctin, so
    ''' merging entries by ctin is left to the caller.
    ''' </summary>
    Public Class B2BTransaction
        <JsonProperty("ctin")>
        Public Property ctin As String = String.Empty

        <JsonProperty("inv")>
        Public Property inv As New List(Of Invoice)()
    End Class

    ''' <summary>
    ''' Same shape as B2BTransaction, but its list is typed to B2BAInvoice, so each entry is written
    ''' with oinum and oidt.
    ''' </summary>
    Public Class B2BATransaction
        <JsonProperty("ctin")>
        Public Property ctin As String = String.Empty

        <JsonProperty("inv")>
        Public Property inv As New List(Of B2BAInvoice)()
    End Class

    ''' <summary>
    ''' Has only rt, txval, iamt and csamt, with no camt or samt and no converter. A whole rate or
    ''' amount is therefore not reduced to an integer the way ItemDetails reduces it.
    ''' </summary>
    Public Class B2CLItemDetails
        <JsonProperty("rt")>
        Public Property rt As Decimal = 0.0D

        <JsonProperty("txval")>
        Public Property txval As Decimal = 0.0D

        <JsonProperty("iamt")>
        Public Property iamt As Decimal = 0.0D

        <JsonProperty("csamt")>
        Public Property csamt As Decimal = 0.0D
    End Class

    ''' <summary>
    ''' Line type shared by B2CLInvoice and ExportInvoice, so changing B2CLItemDetails changes the
    ''' items of both.
    ''' </summary>
    Public Class B2CLItem
        <JsonProperty("num")>
        Public Property num As Integer = 0

        <JsonProperty("itm_det")>
        Public Property ItmDet As New B2CLItemDetails()
    End Class

    ''' <summary>
    ''' Unlike Invoice, it has no pos, rchrg or inv_typ, because pos sits one level up on
    ''' B2CLTransaction. Its val also has no converter.
    ''' </summary>
    Public Class B2CLInvoice
        <JsonProperty("etin")>
        Public Property etin As String = String.Empty

        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("inum")>
        Public Property inum As String = String.Empty

        <JsonProperty("idt")>
        Public Property idt As String = String.Empty

        <JsonProperty("val")>
        Public Property val As Decimal = 0.0D

        <JsonProperty("diff_percent")>
        Public Property diff_percent As Decimal = 0.0D

        <JsonProperty("itms")>
        Public Property itms As New List(Of B2CLItem)()
    End Class

    ''' <summary>
    ''' Adds oinum and oidt and is used through B2CLATransaction.inv.
    ''' </summary>
    Public Class B2CLAInvoice
        Inherits B2CLInvoice

        <JsonProperty("oinum")>
        Public Property oinum As String = String.Empty

        <JsonProperty("oidt")>
        Public Property oidt As String = String.Empty
    End Class

    ''' <summary>
    ''' Groups B2CLInvoice entries by pos, in the same way that B2BTransaction groups its invoices
    ''' by ctin.
    ''' </summary>
    Public Class B2CLTransaction
        <JsonProperty("pos")>
        Public Property pos As String = String.Empty

        <JsonProperty("inv")>
        Public Property inv As New List(Of B2CLInvoice)()
    End Class

    Public Class B2CLATransaction
        <JsonProperty("pos")>
        Public Property pos As String = String.Empty

        <JsonProperty("inv")>
        Public Property inv As New List(Of B2CLAInvoice)()
    End Class

    ''' <summary>
    ''' A flat entry with no item list: the rate and amounts sit on it directly. Every decimal
    ''' except diff_percent goes through IntegerOrFloatConverter, and typ, SplyTy and flag start at
    ''' fixed literals.
    ''' </summary>
    Public Class B2CSTransaction
        <JsonProperty("typ")>
        Public Property typ As String = "E"

        <JsonProperty("sply_ty")>
        Public Property SplyTy As String = "INTER"

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("rt")>
        Public Property rt As Decimal = 0

        <JsonProperty("etin")>
        Public Property etin As String = String.Empty

        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("pos")>
        Public Property pos As String = String.Empty


        <JsonProperty("diff_percent")>
        Public Property diff_percent As Decimal = 0.0D

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("txval")>
        Public Property txval As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("iamt")>
        Public Property iamt As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("camt")>
        Public Property camt As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("samt")>
        Public Property samt As Decimal = 0

        <JsonConverter(GetType(IntegerOrFloatConverter))>
        <JsonProperty("csamt")>
        Public Property csamt As Decimal = 0
    End Class

    ''' <summary>
    ''' Adds omon to every B2CSTransaction property. The inherited amounts keep their converter
    ''' attributes and are written the same way.
    ''' </summary>
    Public Class B2CSATransaction
        Inherits B2CSTransaction

        <JsonProperty("omon")>
        Public Property omon As String = String.Empty
    End Class


    ''' <summary>
    ''' Note entry for CdnrTransaction.nt. It mirrors Invoice, with ntty, NtNum and NtDt in place of
    ''' inum and idt, and it reuses Item for its lines. Its val is written without the converter,
    ''' unlike Invoice.val.
    ''' </summary>
    Public Class CreditDebitNote
        <JsonProperty("etin")>
        Public Property etin As String = String.Empty

        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("val")>
        Public Property val As Decimal = 0.0D

        <JsonProperty("ntty")>
        Public Property ntty As String = "C"

        <JsonProperty("nt_num")>
        Public Property NtNum As String = String.Empty

        <JsonProperty("nt_dt")>
        Public Property NtDt As String = String.Empty

        <JsonProperty("diff_percent")>
        Public Property diff_percent As Decimal = 0.0D

        <JsonProperty("pos")>
        Public Property pos As String = String.Empty

        <JsonProperty("rchrg")>
        Public Property rchrg As String = "N"

        <JsonProperty("inv_typ")>
        Public Property InvTyp As String = "R"

        <JsonProperty("irngendate")>
        Public Property irngendate As String = String.Empty

        <JsonProperty("irn")>
        Public Property irn As String = String.Empty

        <JsonProperty("srctyp")>
        Public Property srctyp As String = String.Empty

        <JsonProperty("itms")>
        Public Property itms As New List(Of Item)()
    End Class

    ''' <summary>
    ''' Adds ont_num and ont_dt and is the element type of CdnraTransaction.nt.
    ''' </summary>
    Public Class AmendedCreditDebitNote
        Inherits CreditDebitNote

        <JsonProperty("ont_num")>
        Public Property ont_num As String = String.Empty

        <JsonProperty("ont_dt")>
        Public Property ont_dt As String = String.Empty
    End Class

    ''' <summary>
    ''' Groups notes under one ctin, as B2BTransaction groups invoices. Merging notes by ctin is
    ''' likewise left to the caller.
    ''' </summary>
    Public Class CdnrTransaction
        <JsonProperty("ctin")>
        Public Property ctin As String = String.Empty

        <JsonProperty("nt")>
        Public Property nt As New List(Of CreditDebitNote)()
    End Class

    Public Class CdnraTransaction
        <JsonProperty("ctin")>
        Public Property ctin As String = String.Empty

        <JsonProperty("nt")>
        Public Property nt As New List(Of AmendedCreditDebitNote)()
    End Class

    ''' <summary>
    ''' Serves cdnur in GSTR1Data and has no fields beyond those of an unamended note. cdnura entries
    ''' use AmendedCdnurTransaction, which adds ont_num and ont_dt.
    ''' </summary>
    Public Class CdnurTransaction
        ''' <summary>
        ''' Unlike CreditDebitNote, there is no ctin grouping and no etin, rchrg or inv_typ key. typ
        ''' starts as B2CL, and the property behind diff_percent is named DiffPercent here.
        ''' </summary>
        <JsonProperty("typ")>
        Public Property typ As String = "B2CL"

        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("pos")>
        Public Property pos As String = String.Empty

        <JsonProperty("val")>
        Public Property val As Decimal = 0.0D

        <JsonProperty("ntty")>
        Public Property ntty As String = "C"

        <JsonProperty("nt_num")>
        Public Property NtNum As String = String.Empty

        <JsonProperty("nt_dt")>
        Public Property NtDt As String = String.Empty

        <JsonProperty("diff_percent")>
        Public Property DiffPercent As Decimal = 0.0D

        <JsonProperty("irngendate")>
        Public Property irngendate As String = String.Empty

        <JsonProperty("irn")>
        Public Property irn As String = String.Empty

        <JsonProperty("srctyp")>
        Public Property srctyp As String = String.Empty

        <JsonProperty("itms")>
        Public Property itms As New List(Of Item)()
    End Class

    ''' <summary>
    ''' Adds ont_num and ont_dt to every CdnurTransaction property, for entries in cdnura.
    ''' </summary>
    Public Class AmendedCdnurTransaction
        Inherits CdnurTransaction

        <JsonProperty("ont_num")>
        Public Property ont_num As String = String.Empty

        <JsonProperty("ont_dt")>
        Public Property ont_dt As String = String.Empty
    End Class

    ''' <summary>
    ''' One row of totals with no item list. The three amounts are plain decimals, and SplyTy starts
    ''' at INTRB2B, so rows left at the default all carry that value.
    ''' </summary>
    Public Class NilInvoice
        <JsonProperty("sply_ty")>
        Public Property SplyTy As String = "INTRB2B"

        <JsonProperty("nil_amt")>
        Public Property NilAmt As Decimal = 0.0D

        <JsonProperty("expt_amt")>
        Public Property ExptAmt As Decimal = 0.0D

        <JsonProperty("ngsup_amt")>
        Public Property NgsupAmt As Decimal = 0.0D
    End Class

    ''' <summary>
    ''' Written under nil as a single object rather than a list, and its inv list holds the
    ''' NilInvoice rows.
    ''' </summary>
    Public Class NilRated
        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("inv")>
        Public Property inv As New List(Of NilInvoice)()
    End Class

    ''' <summary>
    ''' Carries sbnum, sbdt and sbpcode beside the usual invoice keys. It uses B2CLItem lines, so
    ''' export items have no camt or samt.
    ''' </summary>
    Public Class ExportInvoice
        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("inum")>
        Public Property inum As String = String.Empty

        <JsonProperty("idt")>
        Public Property idt As String = String.Empty

        <JsonProperty("val")>
        Public Property val As Decimal = 0.0D

        <JsonProperty("sbnum")>
        Public Property sbnum As String = String.Empty

        <JsonProperty("sbdt")>
        Public Property sbdt As String = String.Empty

        <JsonProperty("sbpcode")>
        Public Property sbpcode As String = String.Empty

        <JsonProperty("irngendate")>
        Public Property irngendate As String = String.Empty

        <JsonProperty("irn")>
        Public Property irn As String = String.Empty

        <JsonProperty("srctyp")>
        Public Property srctyp As String = String.Empty

        <JsonProperty("itms")>
        Public Property itms As New List(Of B2CLItem)()
    End Class

    ''' <summary>
    ''' Adds oinum and oidt and is the element type of AmendedExportTransaction.inv.
    ''' </summary>
    Public Class AmendedExportInvoice
        Inherits ExportInvoice

        <JsonProperty("oinum")>
        Public Property oinum As String = String.Empty

        <JsonProperty("oidt")>
        Public Property oidt As String = String.Empty
    End Class

    ''' <summary>
    ''' Groups export invoices under one exp_typ, which starts at WOPAY.
    ''' </summary>
    Public Class ExportTransaction
        <JsonProperty("exp_typ")>
        Public Property exp_typ As String = "WOPAY"

        <JsonProperty("inv")>
        Public Property inv As New List(Of ExportInvoice)()
    End Class

    ''' <summary>
    ''' Repeats ExportTransaction's keys but does not derive from it. A key added to one must
    ''' therefore be added to the other by hand.
    ''' </summary>
    Public Class AmendedExportTransaction
        <JsonProperty("exp_typ")>
        Public Property exp_typ As String = "WOPAY"

        <JsonProperty("inv")>
        Public Property inv As New List(Of AmendedExportInvoice)()
    End Class

    ''' <summary>
    ''' Line of an AdvanceTaxTransaction, holding ad_amt plus rt and four further amounts. All are
    ''' plain decimals with no converter.
    ''' </summary>
    Public Class AdvanceTaxItem
        <JsonProperty("ad_amt")>
        Public Property ad_amt As Decimal = 0.0D

        <JsonProperty("csamt")>
        Public Property csamt As Decimal = 0.0D

        <JsonProperty("camt")>
        Public Property camt As Decimal = 0.0D

        <JsonProperty("samt")>
        Public Property samt As Decimal = 0.0D

        <JsonProperty("iamt")>
        Public Property iamt As Decimal = 0.0D

        <JsonProperty("rt")>
        Public Property rt As Decimal = 0.0D
    End Class

    ''' <summary>
    ''' Shared by the at and txpd sections of GSTR1Data, so a change here alters the output of both.
    ''' </summary>
    Public Class AdvanceTaxTransaction
        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("pos")>
        Public Property pos As String = String.Empty

        <JsonProperty("sply_ty")>
        Public Property sply_ty As String = "INTER"

        <JsonProperty("diff_percent")>
        Public Property diff_percent As Decimal = 0.0D

        <JsonProperty("itms")>
        Public Property itms As New List(Of AdvanceTaxItem)()
    End Class

    ''' <summary>
    ''' Adds omon and is shared in the same way by the ata and txpda sections.
    ''' </summary>
    Public Class AmendedAdvanceTaxTransaction
        Inherits AdvanceTaxTransaction

        <JsonProperty("omon")>
        Public Property omon As String = String.Empty
    End Class

    Public Class Doc
        <JsonProperty("cancel")>
        Public Property cancel As Integer = 0

        ''' <summary>
        ''' To is a reserved word in Visual Basic, so the JSON keys from and to are mapped through
        ''' JsonProperty onto the differently named FromSn and ToSn.
        ''' </summary>
        <JsonProperty("from")>
        Public Property FromSn As String = String.Empty

        <JsonProperty("net_issue")>
        Public Property NetIssue As Integer = 0

        <JsonProperty("num")>
        Public Property num As Integer = 0

        <JsonProperty("to")>
        Public Property ToSn As String = String.Empty

        <JsonProperty("totnum")>
        Public Property TotNum As Integer = 0
    End Class

    ''' <summary>
    ''' Groups Doc ranges under one DocTyp. DocNum is written as given and is not derived from the
    ''' Docs list.
    ''' </summary>
    Public Class DocDetail
        <JsonProperty("doc_num")>
        Public Property DocNum As Integer = 0

        <JsonProperty("doc_typ")>
        Public Property DocTyp As String = String.Empty

        <JsonProperty("docs")>
        Public Property Docs As New List(Of Doc)()
    End Class

    ''' <summary>
    ''' Written under doc_issue as a single object, not a list, with its own flag starting at N.
    ''' </summary>
    Public Class DocIssue
        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("doc_det")>
        Public Property DocDet As New List(Of DocDetail)()
    End Class

    ''' <summary>
    ''' Holds HsnItem rows in two separate lists, hsn_b2b and hsn_b2c, which both start empty.
    ''' HsnItem is declared after this class, which Visual Basic allows.
    ''' </summary>
    Public Class HsnData
        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("hsn_b2b")>
        Public Property HsnB2b As New List(Of HsnItem)()

        <JsonProperty("hsn_b2c")>
        Public Property HsnB2c As New List(Of HsnItem)()
    End Class

    ''' <summary>
    ''' Summary row whose decimals have no converter. flag sits on each row as well as on HsnData,
    ''' and both start at N.
    ''' </summary>
    Public Class HsnItem
        <JsonProperty("num")>
        Public Property num As Integer = 0

        <JsonProperty("hsn_sc")>
        Public Property HsnSc As String = String.Empty

        <JsonProperty("val")>
        Public Property val As Decimal = 0.0D

        <JsonProperty("txval")>
        Public Property txval As Decimal = 0.0D

        <JsonProperty("iamt")>
        Public Property iamt As Decimal = 0.0D

        <JsonProperty("camt")>
        Public Property camt As Decimal = 0.0D

        <JsonProperty("samt")>
        Public Property samt As Decimal = 0.0D

        <JsonProperty("csamt")>
        Public Property csamt As Decimal = 0.0D

        <JsonProperty("desc")>
        Public Property desc As String = String.Empty

        <JsonProperty("user_desc")>
        Public Property UserDesc As String = String.Empty

        <JsonProperty("uqc")>
        Public Property uqc As String = String.Empty

        <JsonProperty("qty")>
        Public Property qty As Decimal = 0.0D

        <JsonProperty("flag")>
        Public Property flag As String = "N"

        <JsonProperty("rt")>
        Public Property rt As Decimal = 0.0D
    End Class

    ''' <summary>
    ''' Root of the document. Each section property is created non-null, so a section the caller
    ''' never fills is written as an empty list or a default object rather than null under default
    ''' serializer settings.
    ''' </summary>
    Public Class GSTR1Data
        <JsonProperty("gstin")>
        Public Property gstin As String = String.Empty

        <JsonProperty("fp")>
        Public Property fp As String = String.Empty

        ''' <summary>
        ''' gt and cur_gt are plain decimals without IntegerOrFloatConverter, so they keep default
        ''' decimal output, unlike the invoice amounts.
        ''' </summary>
        <JsonProperty("gt")>
        Public Property gt As Decimal = 0.0D

        <JsonProperty("cur_gt")>
        Public Property cur_gt As Decimal = 0.0D

        <JsonProperty("hash")>
        Public Property hash As String = String.Empty

        <JsonProperty("version")>
        Public Property version As String = String.Empty

        <JsonProperty("b2b")>
        Public Property b2b As New List(Of B2BTransaction)()

        <JsonProperty("b2ba")>
        Public Property b2ba As New List(Of B2BATransaction)()

        <JsonProperty("b2cl")>
        Public Property b2cl As New List(Of B2CLTransaction)()

        <JsonProperty("b2cla")>
        Public Property b2cla As New List(Of B2CLATransaction)()

        <JsonProperty("b2cs")>
        Public Property b2cs As New List(Of B2CSTransaction)()

        <JsonProperty("b2csa")>
        Public Property b2csa As New List(Of B2CSATransaction)()

        <JsonProperty("cdnr")>
        Public Property cdnr As New List(Of CdnrTransaction)()

        <JsonProperty("cdnra")>
        Public Property cdnra As New List(Of CdnraTransaction)()

        <JsonProperty("cdnur")>
        Public Property cdnur As New List(Of CdnurTransaction)()

        ''' <summary>
        ''' Declared with CdnurTransaction, the same type as cdnur. Entries added as
        ''' AmendedCdnurTransaction carry ont_num and ont_dt.
        ''' </summary>
        <JsonProperty("cdnura")>
        Public Property cdnura As New List(Of CdnurTransaction)()

        ''' <summary>
        ''' nil, doc_issue and hsn are single objects rather than lists, and each starts with flag N
        ''' and empty inner lists.
        ''' </summary>
        <JsonProperty("nil")>
        Public Property nil As New NilRated()

        <JsonProperty("exp")>
        Public Property exp As New List(Of ExportTransaction)()

        <JsonProperty("expa")>
        Public Property expa As New List(Of AmendedExportTransaction)()

        ''' <summary>
        ''' at and txpd share AdvanceTaxTransaction, and ata and txpda share
        ''' AmendedAdvanceTaxTransaction, so each pair writes identical keys.
        ''' </summary>
        <JsonProperty("at")>
        Public Property at As New List(Of AdvanceTaxTransaction)()

        <JsonProperty("ata")>
        Public Property ata As New List(Of AmendedAdvanceTaxTransaction)()

        <JsonProperty("txpd")>
        Public Property txpd As New List(Of AdvanceTaxTransaction)()

        <JsonProperty("txpda")>
        Public Property txpda As New List(Of AmendedAdvanceTaxTransaction)()

        <JsonProperty("doc_issue")>
        Public Property DocIssue As New DocIssue()

        <JsonProperty("hsn")>
        Public Property hsn As New HsnData()
    End Class
End Class
