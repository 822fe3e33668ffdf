' Declares the state a Windows Forms form keeps between calls: report paging counters, report and
' filter criteria, OleDb data objects, running money totals, party, customer and salesman details,
' and parallel item records. The Public fields can be set or read by any code holding a reference
' to the form, while the Private ones are reachable only inside the class. Numeric fields start at
' zero and String fields at Nothing until assigned, and nothing here enforces an order of
' assignment. The OleDb import lets the data-access fields name OleDbDataAdapter without
' qualification.
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Paging counters for report output; all four are Integer and stay at zero until assigned.
    ''' </summary>
    Private TotalPage As Integer
    Private RowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer

    ''' <summary>
    ''' Report criteria: repParty and repCity are Public so code outside the form can set them,
    ''' while the other rep fields are Private; the number bounds are held as String rather than
    ''' numbers.
    ''' </summary>
    Public repParty As String
    Public repCity As String
    Private repDateFrom As Date
    Private repDateTo As Date
    Private repNoFrom As String
    Private repNoTo As String
    Private repNoFromTO As String
    Private repItem As String
    Private repStatus As String
    Private repOrder As String
    Private repTotal As String
    Private repFormat As String

    ''' <summary>
    ''' ADO.NET objects for report data: a DataSet holding DataTables, an OleDbDataAdapter that can
    ''' fill them, and one DataRow slot for a single row.
    ''' </summary>
    Private repDs As DataSet
    Private repDt As DataTable
    Private repDa As OleDbDataAdapter
    Private repDr As DataRow

    ''' <summary>
    ''' Running money totals as Double; each begins at zero, and Double sums of decimal amounts can
    ''' carry small binary rounding differences.
    ''' </summary>
    Private subCash As Double
    Private SubCr As Double
    Private totCash As Double
    Private totCr As Double
    Private totGross As Double
    Private totDisc As Double
    Private totTax As Double
    Private totOther As Double
    Private totRoff As Double
    Private totTotal As Double

    ''' <summary>
    ''' Filter criteria alongside the report fields; filtGreater and filtLess are the only numeric
    ''' bounds, and the number range stays String.
    ''' </summary>
    Private filtDateFrom As Date
    Private filtDateTo As Date
    Private filtFor As String
    Private filtNoFrom As String
    Private filtNoTo As String
    Private filtNoFromTo As String
    Private filtPatName As String
    Private filtPatMob As String
    Private filtPatAdd As String
    Private filtDoctName As String
    Private filtDoctRef As String
    Private filtDoctAdd As String
    Private filtGreater As Double
    Private filtLess As Double

    ''' <summary>
    ''' meLoadFrom holds a reference to another Form; all four are Public so a caller can set them.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As System.Windows.Forms.Form
    Public mySeries As String
    Public MySeriesType As String

    ''' <summary>
    ''' Shares its name with the TextChanged event inherited from Control, so inside this class the
    ''' name refers to this Private declaration.
    ''' </summary>
    Private Event TextChanged As TextChangedEventHandler

    ''' <summary>
    ''' Voucher number held as Double; the party, customer, email and salesman fields that follow
    ''' are separate Public fields, each set on its own.
    ''' </summary>
    Public MyVoucherNo As Double
    Public myPartyMobileNo As String
    Public myPartyCode As String
    Public myPartyName As String
    Public myPartyCity As String

    Public myPartyRate As String
    Public myPartyDisc1 As Double
    Public myPartyDisc2 As Double
    Public myPartyBDis1 As Double
    Public myPartyBDis2 As Double

    Public myCustCode As String
    Public myCustName As String
    Public myCustMobile As String
    Public myCustAdd As String

    Public myPartyEmail As String
    Public myPartyCCEmail As String
    Public myPartyBCCEmail As String

    Public myPartyCrmEmail As String

    Public mySalManId As String
    Public mySalManName As String

    Public myDoctCode As Double
    Public myIssueTime As String
    Public myEntryBy As String
    Public myEntryDate As String

    Private MyTransNo As String
    Private MyTransNo_Change As Boolean
    Private TX As Double
    Private ckey As Short
    Private ikey As Short

    ''' <summary>
    ''' Colors for base and selected states, with a separate selected fore color suffixed DGV; each
    ''' starts as Color.Empty.
    ''' </summary>
    Private colorMybaseBack As Color
    Private colorMybaseLabelFore As Color
    Private colorMybaseTextFore As Color

    Private colorMybaseSelectedBack As Color
    Private colorMybaseSelectedFore As Color

    Private ColorMybaseSelectedForeDGV As Color

    Public myTaxable As Double
    Public myTaxpaid As Double
    Public myExempted As Double

    Public SearchIn As String
    Public job As String

    ''' <summary>
    ''' Item record for the R set; the L set below repeats the same 25 fields with the L suffix, so
    ''' keeping both sets the same shape means adding any new field to each.
    ''' </summary>
    Public myItemR_Name As String
    Public myItemR_CodeName As String
    Public myItemR_Packing As String
    Public myItemR_Unit As String
    Public myItemR_Taxt As String
    Public myItemR_TaxIE As String
    Public myItemR_TaxCT As String
    Public myItemR_Taxcie As String
    Public myItemR_Code As Double
    Public myItemR_Tax As Double
    Public myItemR_TaxC As Double
    Public myItemR_Mrp As Double
    Public myItemR_Pack As Double
    Public myItemR_RateA As Double
    Public myItemR_RateB As Double
    Public myItemR_RateC As Double
    Public myItemR_RateD As Double
    Public myItemR_RateE As Double
    Public myItemR_RateF As Double
    Public myItemR_RateG As Double
    Public myItemR_RateH As Double
    Public myItemR_RateI As Double
    Public myItemR_SRate As Double
    Public myItemR_Disc1 As Double
    Public myItemR_Disc2 As Double

    Public myItemL_Name As String
    Public myItemL_CodeName As String
    Public myItemL_Packing As String
    Public myItemL_Unit As String
    Public myItemL_Taxt As String
    Public myItemL_TaxIE As String
    Public myItemL_TaxCT As String
    Public myItemL_Taxcie As String
    Public myItemL_Code As Double
    Public myItemL_Tax As Double
    Public myItemL_TaxC As Double
    Public myItemL_Mrp As Double
    Public myItemL_Pack As Double
    Public myItemL_RateA As Double
    Public myItemL_RateB As Double
    Public myItemL_RateC As Double
    Public myItemL_RateD As Double
    Public myItemL_RateE As Double
    Public myItemL_RateF As Double
    Public myItemL_RateG As Double
    Public myItemL_RateH As Double
    Public myItemL_RateI As Double
    Public myItemL_SRate As Double
    Public myItemL_Disc1 As Double
    Public myItemL_Disc2 As Double

    ''' <summary>
    ''' Frame item fields: only the codes are Double, while tax, mrp, pack and RateA are held as
    ''' String, unlike the R and L sets, which store them as Double.
    ''' </summary>
    Public itemFrameCode As Double
    Public itemFrameCodeOld As Double
    Public itemFramecodename As String
    Public itemFramename As String
    Public itemFramepacking As String
    Public itemFrameunit As String
    Public itemFrametaxt As String
    Public itemFrametax As String
    Public itemFrametaxie As String
    Public itemFramemrp As String
    Public itemFramepack As String
    Public itemFrameRateA As String
    Public itemdisamo1 As Double
    Public itemtaxamo As Double
    Public totalbilldiscount As Double
    Public subTotalForDiscount As Double
    Public meAutoSave As Boolean
    ''' <summary>
    ''' Challan conversion state: the converted-into number is a String and its date a Date.
    ''' </summary>
    Private meChallanConverted As String
    Private meChallanConvertedInToNO As String
    Private meChallanConvertedInToDt As Date
    Private meModifyOrNot As Boolean
    Private myFormatNameJOB As String
    Private itemDisAmoR As Double
    Private itemDisAmoL As Double
    Private frameDisAmo As Double
    Private totalIgstAmo As Double
    Private totalCgstAmo As Double
    Private totalSgstAmo As Double

    ''' <summary>
    ''' Per-group GST rates and amounts; the R, L and F blocks share one layout of six Doubles each.
    ''' </summary>
    Private IgstAmoR As Double
    Private CgstAmoR As Double
    Private SgstAmoR As Double
    Private IgstR As Double
    Private CgstR As Double
    Private SgstR As Double

    Private IgstAmoL As Double
    Private CgstAmoL As Double
    Private SgstAmoL As Double
    Private IgstL As Double
    Private CgstL As Double
    Private SgstL As Double

    Private IgstAmoF As Double
    Private CgstAmoF As Double
    Private SgstAmoF As Double
    Private IgstF As Double
    Private CgstF As Double
    Private SgstF As Double

    ''' <summary>
    ''' String tags per group R, L and F, named gstInEx here and gstType below.
    ''' </summary>
    Private gstInExR As String
    Private gstInExL As String
    Private gstInExF As String

    Private gstTypeR As String
    Private gstTypeL As String
    Private gstTypeF As String

    Public myRemark3 As String
    Public myRemark4 As String

End Class
