' Declares the state of a Windows Forms form that works with OLE DB data. It holds label and
' text-box controls, paging counters, report filter and range values, report data objects and
' running totals. Public fields let other code pass in or read party, customer, doctor, item and
' entry details. The DesignerGenerated attribute marks the class for the Windows Forms Designer.
Imports System.Data.OleDb
Imports System.Data
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers for these controls be bound with Handles clauses, and Friend lets
    ''' code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents LblLedgerCmd As Label
    Friend WithEvents LblFindCmd As Label
    Friend WithEvents LblShowAllCmd As Label
    Friend WithEvents LblRefreshCmd As Label
    Friend WithEvents LblModifyCmd As Label
    Friend WithEvents LblTool As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents TxtSalesMan As TextBox

    ''' <summary>
    ''' Paging counters; as Integer fields they hold zero until assigned.
    ''' </summary>
    Dim TotalPage, RowPerPage, curPage, curRow As Integer
    Public repParty As String
    Public repCity As String
    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repNoFrom As String
    Dim repNoTo As String
    Dim repNoFromTO As String
    Dim repItem As String
    Dim repStatus As String
    Dim repOrder As String
    Dim repTotal As String
    Dim repFormat As String
    ''' <summary>
    ''' The adapter, DataSet, DataTable and DataRow for report data are all Nothing until assigned.
    ''' </summary>
    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow
    ''' <summary>
    ''' Cash, credit and total amounts as Double, each 0 until assigned.
    ''' </summary>
    Dim subCash, SubCr, totCash, totCr, totGross, totDisc, totTax, totOther, totRoff, totTotal As Double

    Dim filtDateFrom, filtDateTo As Date
    Dim filtFor, filtNoFrom, filtNoTo, filtNoFromTo, filtPatName, filtPatMob, filtPatAdd, filtDoctName, filtDoctRef, filtDoctAdd As String
    Dim filtGreater, filtLess As Double
    ''' <summary>
    ''' A Public Event named TextChanged in a class inheriting Form shadows the inherited
    ''' Control.TextChanged, so handlers bound through this class attach to this event instead.
    ''' </summary>
    Public Event TextChanged As TextChangedEventHandler
    ''' <summary>
    ''' Public so other forms can set or read these values directly; meLoadFrom holds a reference to
    ''' another Form.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As Form
    Public MyVoucherNo As Double
    Public myPartyMobileNo As String
    Public myPartyCode As String
    Public myPartyName As String
    Public myPartyCity As String
    Public myPartyRate As String
    Public myPartyDisc1, myPartyDisc2, myPartyBDis1, myPartyBDis2 As Double
    Public myCustCode As String
    Public myCustName As String
    Public myCustMobile As String
    Public myCustAdd As String
    Public myDoctCode As Double
    Public myIssueTime As String
    Public myEntryBy As String
    Public myEntryDate As String
    Public myMrId As String
    Dim TX As Double
    Dim ckey As Short
    Dim ikey As Short
    Dim colorMybaseBack, colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color
    Dim myTaxable, myTaxpaid, myExempted As Double
    Public SearchIn As String
    Public job As String
    Public itemFrameCode, itemFrameCodeOld, itemdisamo1, itemtaxamo, totalbilldiscount As Double
    Public myItemName, myItemCodeName, myItemPacking, myItemUnit, myItemTaxt, myItemTaxIE, myItemTaxCT, myItemTaxcie As String
    Public myOldItemCode, myItemCode, myItemTax, myItemTaxC, myItemMrp, myItemPack, myItemRateA, myItemRateB, myItemRateC, myItemRateD, myItemRateE, myItemRateF, myItemRateG, myItemRateH, myItemRateI, myItemSRate, myItemDisc1, myItemDisc2 As Double
    Public itemFramecodename, itemFramename, itemFramepacking, itemFrameunit, itemFrametaxt, itemFrametax, itemFrametaxie, itemFramemrp, itemFramepack, itemFrameRateA As String
    Dim subTotalForDiscount As Double
    Dim myFormatName As String
    Dim myFormatNameJOB As String
    Dim myDt As DataTable
    Dim myOrderBy As String
    Public myRepPartyCodeList As String
    Public myRepCityCodeList As String
    Dim max, min As Double
    Dim topRow, col As Integer
    ''' <summary>
    ''' OleDbConnection field, Nothing until assigned.
    ''' </summary>
    Dim ieConn As OleDbConnection

End Class
