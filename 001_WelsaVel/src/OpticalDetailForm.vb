' Declares the fields of a Windows Forms form in a designer-generated partial class. The fields
' fall into groups: print paging counters, report selection values, ADO.NET data objects, running
' totals, filter criteria, party, customer and doctor details, item details for R, L and a frame,
' and GST amounts and rates. No methods are declared here. Every field starts at its type default:
' 0 for numbers, Nothing for strings, objects and the DataSet, False for Booleans, and #1/1/0001#
' for Dates.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public, so other forms can reach this tooltip directly as well as through the form's own
    ''' code.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip

#Region "Varibles And Constants"
    'Printing Codes start
    Private TotalPage As Integer
    ''' <summary>
    ''' Paging counters are Integer, so they start at 0. Any code that divides by RowPerPage needs
    ''' it set first.
    ''' </summary>
    Private RowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    'Printing Code end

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
    ''' Data set, table, OleDb adapter and row are declared together as shared fields. Each one
    ''' stays Nothing until it is assigned.
    ''' </summary>
    Private repDs As DataSet
    Private repDt As DataTable
    Private repDa As OleDbDataAdapter
    Private repDr As DataRow
    'Variable for group calculation
    Private subCash As Double
    ''' <summary>
    ''' Group subtotals and grand totals are Double and start at 0. They keep their values until
    ''' reassigned, so a second pass adds onto the first unless they are reset.
    ''' </summary>
    Private SubCr As Double
    Private totCash As Double
    Private totCr As Double

    ''' <summary>
    ''' Bill-level totals are Double, so fractional amounts keep full precision. Any rounding has to
    ''' be done explicitly.
    ''' </summary>
    Private totGross As Double
    Private totDisc As Double
    Private totTax As Double
    Private totOther As Double
    Private totRoff As Double
    Private totTotal As Double


    ''' <summary>
    ''' Filter dates default to #1/1/0001#, not Nothing, because Date is a value type.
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
    ''' <summary>
    ''' Both numeric bounds start at 0, so a range built from them matches only 0 until they are
    ''' set.
    ''' </summary>
    Private filtGreater As Double
    Private filtLess As Double

    ''' <summary>
    ''' Public so that the form that opens this one can set the load mode and the caller before the
    ''' form is shown.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As Form
    Public mySeries As String
    Public MySeriesType As String

    ''' <summary>
    ''' The event uses TextChangedEventHandler as its delegate type and shares its name with the
    ''' inherited Control.TextChanged event.
    ''' </summary>
    Public Event TextChanged As TextChangedEventHandler

    ''' <summary>
    ''' Voucher number is a Double, not an Integer or String. Comparisons and formatting follow
    ''' Double rules, for example 12 prints as "12" but large values may print in scientific
    ''' notation.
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

    ''' <summary>
    ''' Doctor code is numeric, while the party and customer codes above are strings.
    ''' </summary>
    Public myDoctCode As Double

    Public myIssueTime As String
    Public myEntryBy As String
    Public myEntryDate As String

    Private MyTransNo As String
    Private MyTransNo_Change As Boolean
    Private TX As Double
    ''' <summary>
    ''' Int16 holds only -32768 to 32767. Storing a larger value raises an OverflowException.
    ''' </summary>
    Private ckey As Int16, ikey As Int16

    ''' <summary>
    ''' Dim at class level makes these fields Private, the same as the explicitly Private fields
    ''' above.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    Public myTaxable As Double
    Public myTaxpaid As Double
    Public myExempted As Double
    Public SearchIn As String
    Public job As String
    Public myItemR_SmsCode As String
    Public myItemR_Name As String
    Public myItemR_CodeName As String
    Public myItemR_Packing As String
    Public myItemR_Unit As String
    Public myItemR_Taxt As String
    Public myItemR_TaxIE As String
    Public myItemR_TaxCT As String
    Public myItemR_Taxcie As String
    ''' <summary>
    ''' The old code is kept next to the current one so the two can be compared or the earlier value
    ''' restored.
    ''' </summary>
    Public myOldItemR_Code As Double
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
    '''''''''''''''''''''''''''''''''''''''' LEFT
    Public myItemL_SmsCode As String
    ''' <summary>
    ''' The L fields mirror the R fields one for one, with the same names and types apart from the
    ''' letter.
    ''' </summary>
    Public myItemL_Name As String
    Public myItemL_CodeName As String
    Public myItemL_Packing As String
    Public myItemL_Unit As String
    Public myItemL_Taxt As String
    Public myItemL_TaxIE As String
    Public myItemL_TaxCT As String
    Public myItemL_Taxcie As String
    Public myOldItemL_Code As Double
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


    '''''''''''''''''''frame
    Public itemFrameCode As Double
    ''' <summary>
    ''' The previous frame code sits alongside the current one, as with the R and L item codes.
    ''' </summary>
    Public itemFrameCodeOld As Double
    Public itemFramecodename As String
    Public itemFramename As String
    Public itemFramepacking As String
    Public itemFrameunit As String
    Public itemFrametaxt As String
    ''' <summary>
    ''' Unlike the R and L tax fields, the frame's tax, MRP, pack and rate are Strings. They need
    ''' converting before any arithmetic.
    ''' </summary>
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
    ''' Both names in this one Dim are typed String. The date that goes with them is declared
    ''' separately as a Date.
    ''' </summary>
    Dim meChallanConverted, meChallanConvertedInToNO As String
    Dim meChallanConvertedInToDt As Date
    ''' <summary>
    ''' A Boolean, so it reads False until something sets it.
    ''' </summary>
    Dim meModifyOrNot As Boolean
    Private myFormatNameJOB As String
    Dim itemDisAmoR As Double
    Dim itemDisAmoL As Double
    Dim frameDisAmo As Double
    ''' <summary>
    ''' The IGST, CGST and SGST totals are kept apart from the per-source amounts declared below.
    ''' </summary>
    Dim totalIgstAmo As Double
    Dim totalCgstAmo As Double
    Dim totalSgstAmo As Double


    ''' <summary>
    ''' Each source, R, L and F, has its own amount and rate field for IGST, CGST and SGST.
    ''' </summary>
    Dim IgstAmoR As Double
    Dim CgstAmoR As Double
    Dim SgstAmoR As Double
    Dim IgstR As Double
    Dim CgstR As Double
    Dim SgstR As Double

    Dim IgstAmoL As Double
    Dim CgstAmoL As Double
    Dim SgstAmoL As Double
    Dim IgstL As Double
    Dim CgstL As Double
    Dim SgstL As Double

    Dim IgstAmoF As Double
    Dim CgstAmoF As Double
    Dim SgstAmoF As Double
    Dim IgstF As Double
    Dim CgstF As Double
    Dim SgstF As Double

    ''' <summary>
    ''' The inclusive/exclusive flags and the GST types are Strings for each of R, L and F. They
    ''' start as Nothing, not as an empty string.
    ''' </summary>
    Dim gstInExR As String
    Dim gstInExL As String
    Dim gstInExF As String

    Dim gstTypeR As String
    Dim gstTypeL As String
    Dim gstTypeF As String


#End Region

End Class
