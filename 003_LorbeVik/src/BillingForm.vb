Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Math
Imports System.Net.Http
Imports System.Net.Mail
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports LorbeVik.BillingDatabase
Imports LorbeVik.BillingDatabase.BillingACC
Imports LorbeVik.BillingDatabase.BillingAPI
Imports LorbeVik.BillingDatabase.BillingITDOSE
Imports LorbeVik.BillingDatabase.BillingStockKeep
Imports LorbeVik.BillingDatabase.indianCurrency
Imports CaldaTro.Models
Imports CaldaTro.Models.ApiModels
Imports CaldaTro.Models.PrintInventoryVoucherModel
Imports CaldaTro.Models.Waves_Database
Imports CaldaTro.Models.Waves_Database.NeoClaimPharmacyModel
Imports CaldaTro.Models.Waves_Database.NeoTechCareModel
Imports CaldaTro.Models.Waves_Database.PharmaCoSubstitute
Imports CaldaTro.Models.Waves_Database.PURCHASENEWModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dim at class level makes a field Private. Integer, Double and Boolean fields start at 0 or
    ''' False, and String, DataTable and object fields start as Nothing, so code that reads them
    ''' before the first assignment sees those defaults.
    ''' </summary>
    Dim cnt As Integer

    Dim initialTouchPoint As Point
    Dim initialScrollPosition As Point

    Dim MeAsChallan As Boolean

    ''' <summary>
    ''' The quantities and amounts here are Double, which holds binary fractions, so 0.1 + 0.2 gives
    ''' 0.30000000000000004. Totals should be rounded before they are compared or shown.
    ''' </summary>
    Dim totalQty As Double
    Dim totalQty1 As Double         ' except free qty------for rate change--select item
    Dim totalQty2 As Double
    Dim totalQtyFree As Double
    Dim totalQtySecond As Double
    Dim bulkLtr As Double

    Dim subTotalForBillDiscount1 As Double
    Dim subTotalForBillDiscount2 As Double


    ' excise    '

    ' excise on the basis of excise type special for billing payment form
    Public myExciseOn As String
    ''' <summary>
    ''' These excise values are Public and start at 0. Any class holding this form can write them,
    ''' so a value read here may have been set outside this form.
    ''' </summary>
    Public myExciseMRP As Double
    Public myExciseAssVal As Double
    Public myExciseBED As Double
    Public myExciseBEDA As Double
    Public myExciseEC As Double
    Public myExciseECA As Double
    Public myExciseHEC As Double
    Public myExciseHECA As Double
    Public myExciseAssTot As Double
    Public myExciseBEDTot As Double
    Public myExciseECTot As Double
    Public myExciseHECTot As Double

    Public myExciseBEDHed As String
    Public myExciseECHed As String
    Public myExciseHECHed As String

    ''' <summary>
    ''' Public running totals that other classes can read and change. Reset them before a new bill
    ''' is summed, or the old amounts carry over.
    ''' </summary>
    Public bddisamo As Double      'BillDiscount
    Public itemtaxamo As Double     'tax amo
    Public itemdisamo1 As Double    'itemDiscount Amount
    Public totalTAXPAID As Double   'tax amo +  'otherTotal
    Public otherTotal As Double     'oth1amo + oth2amo + oth3amo
    Public totalvat As Double
    Public billdis2 As Double       'cdisamo + addisamo
    Public billdis1 As Double       'ddisamo + disamo
    Public subtotal As Double       'subt 


    ' last field only but used in spar
    Public roundOff As Double       'round Off CardPayment 
    Public netbillamount As Double       ' net amo =  billdis1 + roffamo  ---- need to save bill 

    Public totalitemdisc As Double
    Public totalbilldiscount As Double
    Public totalbilldiscount2 As Double


    Public gtotal As Double
    Public totalTAXABLE As Double
    Public totalEXEMPTED As Double

    '--------Check--------
    Public itemdisamo2 As Double
    Public addisamo As Double       'ADDL DISCOUNT %
    Public cddisamo As Double
    Public totalExtraSSex As Double
    Public totalLBT As Double

    ' GST  ' 

    Dim myWavesId As Double
    Dim myStoreFrom As String
    Dim myStoreTo As String

    'weldaLio
    Dim MyTranNo As String
    Dim MyVoucherNo As Double
    Dim MySVoucherNo As Double

    ''' <summary>
    ''' Date.MinValue until a bill date is assigned.
    ''' </summary>
    Dim MyBillDate As Date

    ''' <summary>
    ''' Nothing until an instance is created and assigned here.
    ''' </summary>
    Public GetUniqueId As UniqueRandomString
    'MobileOrderUp
    'PrintInventoryVoucher

    'For Print Item Inventory Voucher
    Private MyPrintResponse As List(Of String)
    'Print cc TranNo

    'print Text

    'Weight Connet

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridViewTextBoxColumn23 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Shows the scale weight. As a control it must only be updated on the UI thread.
    ''' </summary>
    Friend WithEvents LiveWeight As WavesControlsLib.WavesControls.GalsaNo
End Class
