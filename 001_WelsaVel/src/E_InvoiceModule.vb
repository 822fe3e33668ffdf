' Describes, as plain nested classes with auto-properties and no logic, the shape of an e-invoice
' generation request that Newtonsoft.Json can write to JSON or read back. ReqPlGenIRN is the root,
' and each of its properties holds one nested section class or a list of them, with the item and
' value sections carrying the amounts. Nothing here computes, checks or orders values, so every
' total, date string and code must be filled in by the caller before serialization. With
' Newtonsoft.Json's default settings each property name becomes its JSON key unchanged, so
' renaming a property changes the JSON that is produced or read.
Imports Newtonsoft.Json
Module E_InvoiceModule


  'E-Invoice Generate
  Public Class ReqPlGenIRN

    ''' <summary>
    ''' One entry per line of ItemList. Its numeric fields are non-nullable Double, so an unset
    ''' amount serializes as 0 rather than being left out; for example, a line built with only Qty =
    ''' 2 still emits UnitPrice 0 and GstRt 0.
    ''' </summary>
    Public Class ItmList
      ''' <summary>
      ''' The list starts as Nothing, so it must be created before any attribute is added, or Add
      ''' throws a NullReferenceException.
      ''' </summary>
      Public Property AttribDtls As List(Of AttributeDtls)
      Public Class AttributeDtls
        Public Property Nm As String
        Public Property Val As String
      End Class
      Public Property PrdSlNo As String
      Public Property OrgCntry As String
      Public Property OrdLineRef As String
      Public Property TotItemVal As Double
      Public Property OthChrg As Double
      Public Property StateCesNonAdvlAmt As Double
      Public Property StateCesAmt As Double
      Public Property StateCesRt As Double
      Public Property CesNonAdvlAmt As Double
      Public Property CesAmt As Double
      Public Property CesRt As Double
      Public Property SgstAmt As Double
      Public Property CgstAmt As Double
      Public Property IgstAmt As Double
      Public Property Qty As Double
      Public Property AssAmt As Double
      Public Property PreTaxVal As Double
      Public Property Discount As Double
      Public Property TotAmt As Double
      Public Property UnitPrice As Double
      Public Property Unit As String
      Public Property FreeQty As Double
      Public Property GstRt As Double
      Public Property Barcde As String
      Public Property BchDtls As BatchDetails
      Public Class BatchDetails
        Public Property Nm As String
        ''' <summary>
        ''' Dates throughout these classes are held as String, so whatever text the caller sets is
        ''' sent as it is, with no parsing or format check.
        ''' </summary>
        Public Property ExpDt As String
        Public Property WrDt As String
      End Class
      Public Property HsnCd As String
      Public Property IsServc As String
      Public Property PrdDesc As String
      Public Property SlNo As String
    End Class

    ''' <summary>
    ''' Groups the reference sections. Both lists start as Nothing, so a caller adding preceding
    ''' documents or contracts must assign a new List first.
    ''' </summary>
    Public Class RefDetails

      Public Class DocPerdDetails
        Public Property InvStDt As String
        Public Property InvEndDt As String
      End Class
      Public Property InvRm As String
      Public Property DocPerdDtls As DocPerdDetails

      Public Class Contract

        Public Property RecAdvDt As String
        Public Property RecAdvRefr As String
        Public Property TendRefr As String
        Public Property ContrRefr As String
        Public Property ExtRefr As String
        Public Property ProjRefr As String
        Public Property PORefr As String
        Public Property PORefDt As String
      End Class


      Public Class PrecDocument

        Public Property InvNo As String
        Public Property InvDt As String
        Public Property OthRefNo As String
      End Class

      Public Property PrecDocDtls As List(Of PrecDocument)
      Public Property ContrDtls As List(Of Contract)
    End Class

    Public Class ShippedDetails

      Public Property Gstin As String
      Public Property LglNm As String
      Public Property TrdNm As String
      Public Property Addr1 As String
      Public Property Addr2 As String
      Public Property Loc As String
      ''' <summary>
      ''' Pin is Integer, so it serializes as a JSON number, and an unset value becomes 0.
      ''' </summary>
      Public Property Pin As Integer
      Public Property Stcd As String
    End Class

    Public Class AddlDocument
      Public Property Url As String
      Public Property Docs As String
      Public Property Info As String
    End Class

    Public Class EwbDetails

      Public Property TransId As String
      Public Property TransName As String
      Public Property TransMode As String
      ''' <summary>
      ''' Distance is Integer, so only whole values can be carried, and an unset distance is sent as
      ''' 0.
      ''' </summary>
      Public Property Distance As Integer
      Public Property TransDocNo As String
      Public Property TransDocDt As String
      Public Property VehNo As String
      Public Property VehType As String
    End Class

    Public Class TranDetails

      Public Property TaxSch As String
      Public Property SupTyp As String
      Public Property RegRev As String
      Public Property EcmGstin As String
      Public Property IgstOnIntra As String
    End Class

    Public Class PayDetails

      Public Property Nm As String
      Public Property AcctDet As String
      Public Property Mode As String
      Public Property FinInsBr As String
      Public Property CrTrn As String
      Public Property PayInstr As String
      Public Property PayTerm As String
      Public Property DirDr As String
      Public Property CrDay As Integer
      Public Property PaidAmt As Double
      Public Property PaymtDue As Double
    End Class

    Public Class DispatchedDetails

      Public Property Nm As String
      Public Property Addr1 As String
      Public Property Addr2 As String
      Public Property Loc As String
      Public Property Pin As Integer
      Public Property Stcd As String
    End Class

    Public Class ValDetails

      ''' <summary>
      ''' Unlike the item amounts, every total here is Double?, so an unset total serializes as null
      ''' by default (or is dropped when NullValueHandling.Ignore is used) instead of 0. The sums
      ''' described in the comments below are not computed here and must be set by the caller from
      ''' ItemList.
      ''' </summary>
      Public Property AssVal As Double?
      ' Assessable value of all items after deduction of discount. It is sum of AssAmt of all the items under ItemList
      Public Property CgstVal As Double?
      Public Property SgstVal As Double?
      Public Property IgstVal As Double?
      Public Property CesVal As Double?
      ' Sum of CesAmt under  each item entry in ItemList
      Public Property StCesVal As Double?
      Public Property Discount As Double?
      Public Property OthChrg As Double?
      ' Sum of OthChrg under each item entry in ItemList. Additional charges other than freight, service charges etc. 
      Public Property RndOffAmt As Double?
      Public Property TotInvVal As Double?
      Public Property TotInvValFc As Double?
      ' Invoice value in foreign currency. Applicable in case of exports only
    End Class

    ''' <summary>
    ''' The root's properties refer to nested classes declared both above and below them. VB
    ''' resolves these regardless of declaration order, so moving the classes does not change
    ''' behaviour.
    ''' </summary>
    Public Property ItemList As List(Of ItmList)
    Public Property EwbDtls As EwbDetails
    Public Property RefDtls As RefDetails
    Public Property PayDtls As PayDetails
    Public Property ValDtls As ValDetails
    Public Property ShipDtls As ShippedDetails
    Public Property AddlDocDtls As List(Of AddlDocument)
    Public Property BuyerDtls As BuyerDetails
    Public Property SellerDtls As SellerDetails
    Public Property ExpDtls As ExpDetails
    ''' <summary>
    ''' DocSetails is the type name exactly as declared below, so the property type and the class
    ''' must be renamed together.
    ''' </summary>
    Public Property DocDtls As DocSetails
    Public Property TranDtls As TranDetails
    ''' <summary>
    ''' Version is a plain String with no default, so it stays Nothing unless the caller sets it.
    ''' </summary>
    Public Property Version As String
    Public Property DispDtls As DispatchedDetails

    ''' <summary>
    ''' BuyerDetails and SellerDetails carry the same fields except Pos, which only the buyer has.
    ''' They are separate types, so a value of one cannot be assigned to a property of the other.
    ''' </summary>
    Public Class BuyerDetails

      Public Property Gstin As String
      Public Property LglNm As String
      Public Property TrdNm As String
      Public Property Pos As String
      Public Property Addr1 As String
      Public Property Addr2 As String
      Public Property Loc As String
      Public Property Pin As Integer

      Public Property Stcd As String
      Public Property Ph As String
      Public Property Em As String

    End Class
    Public Class SellerDetails

      Public Property Gstin As String
      Public Property LglNm As String
      Public Property TrdNm As String
      Public Property Addr1 As String
      Public Property Addr2 As String
      Public Property Loc As String
      Public Property Pin As Integer

      Public Property Stcd As String
      Public Property Ph As String
      Public Property Em As String
    End Class

    Public Class ExpDetails

      Public Property ShipBNo As String
      Public Property ShipBDt As String
      Public Property CntCode As String
      Public Property ForCur As String
      Public Property Port As String
      Public Property RefClm As String
    End Class

    Public Class DocSetails

      Public Property Typ As String
      Public Property No As String
      Public Property Dt As String
    End Class

  End Class

End Module
