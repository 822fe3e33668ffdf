' Declares the instance state of a Windows Forms form as a partial class marked DesignerGenerated,
' and this part holds fields only. Most fields are Public, so any code holding a reference to the
' form can read or overwrite them. Fields declared with Dim or Private can only be reached from
' inside the class. No field has an initializer, so each starts at its type default: Nothing for
' strings, objects, arrays and DataTables, 0 for numbers, False for Booleans and Date.MinValue for
' dates.
Imports System.Data.OleDb
Imports CyvaVio.Class_ApiCall
Imports WelsaVel.AI
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports MaterialSkin

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared Public without New, so no ToolTip instance exists here and the field stays Nothing
    ''' until something assigns it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip

    Public meChanged As Boolean ' To Check Whether There are Changes In Current Control or not
    Public MeAsViewOnly As Boolean ' Show The Report in Readonly Or With Save Button
    ''' <summary>
    ''' Strings default to Nothing rather than an empty string, so a comparison with "" is True
    ''' through VB's string equality, but calling a method such as Length on the field before
    ''' assignment throws NullReferenceException.
    ''' </summary>
    Public meLoadFrom As String
    Public meAutoReSave As String
    Public meAutoReSave_WithAutoUpload As String
    ''' <summary>
    ''' Private, unlike the Public flags above it, so only code inside transactionform can read or
    ''' set it.
    ''' </summary>
    Private myBaseLoadOrNot As Boolean
    Public myMenuMainform As String
    Public myMenuMainFormModify As String
    Public MyTransTitle As String 'It stores the title of Trasaction Form like Sales, Purchase, Receipt
    Public meAsGP As Boolean
    Public myDecimalDiscount As Integer
    Public meAsPosTouch As Boolean
    Public myUniqueId As String
    ''' <summary>
    ''' Double represents whole numbers exactly only up to 2^53, so counters kept here stay exact
    ''' below that bound.
    ''' </summary>
    Public MyVoucherNo As Double
    Public MySvoucherNo As Double
    Public MyTransNo As String
    Public MyEntryNo As String
    Public MyCheckTransaction As String
    Public MyCheckTransaction_Old As String
    Public MyInvTypeOld As String
    Public meChallanConverted As String
    Public meChallanConvertedInToNO As String
    ''' <summary>
    ''' Date is a value type and cannot be Nothing, so until it is assigned it holds Date.MinValue
    ''' and is indistinguishable from a deliberately stored minimum date.
    ''' </summary>
    Public meChallanConvertedInToDT As Date
    Public meModifyOrNot As Boolean
    Public myCalculationType As String
    Public myPendingVoucher As String
    Public myPendingVoucherChallan As String
    Public mySaleUnder As String
    Public myTaxUnder As String
    Public mySaleTypeTax As String 'To check WhichTax Ledger Will be Selected
    Public mySaleTypeTaxPer As Double
    Public myStoreFrom As String
    Public myStoreTo As String
    Public myTranTypeTemp As String
    Public myChallanToBill_ChallanNumbers As String
    Public myBillToAreaCodeList As String
    Public myBillToRoutCodeList As String
    ''' <summary>
    ''' Declared without New, so no instance of this type is created by this declaration.
    ''' </summary>
    Public MySeries As MultiSeriesModule.SeriesClass
    Public MyTranTotals As transactionmodule.TranTotals
    Public myInvoiceFormat As String
    Public MyPartyCode As String 'Get the Party Code
    Public MyPartyName As String
    Public MyPartyCodeSelf As String
    Public MyPartyAdd As String 'Get the Party Adddress
    Public MyPartyDebit As Double 'Get the Party Debit Balance(Accounts)
    Public MyPartyCredit As Double 'Get the Party Credit Balance(Accounts)
    Public MyPartyBalance As String
    Public MyPartyBalType As String
    Public MyPartyBalMethod As String
    Public MyPartyCity As String
    Public MyPartyState As String
    Public MyPartyGstNo As String
    Public MyPartyOrdno As String
    Public MyPartyArea As String
    Public MyPartyRout As String
    Public MyPartyMr As String
    Public MyPartyTransport As String
    Public MyPartyLedgerType As String
    Public MyPartyRate As String
    Public MyPartyCondition As String
    Public MyPartyInvFormat As String
    Public MyPartyInvFormatName As String
    Public MyPartyNote As String
    Public MyPartyDueDays As Double
    Public MyPartyInterest As Double
    Public MyPartyCreditAmount As Double
    Public MyPartyCreditBill As Double
    Public MyPartyCreditDays As Double
    Public MyPartyBillDis1 As Double
    Public MyPartyBillDis2 As Double
    Public MyPartyItemDis1 As Double
    Public MyPartyItemDis2 As Double
    Public MyPartyHikeRate As Double
    Public oldMypartyCode As String
    Public oldMyPartyName As String
    Public oldMyPartyCity As String
    ''' <summary>
    ''' DataTable fields start as Nothing, so reading Rows or Columns before a table is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Public myOSdt As DataTable
    Public myPartyStatus As String
    Public myPartyEmail As String
    Public myPartySendSMS As String
    Public myPartyRemark1 As String
    Public myCustCode As String
    Public myDoctCode As String
    Public MyGeneral1 As String
    Public MyGeneral2 As String
    Public MyGeneral3 As String
    Public MyGeneral4 As String
    Public MyGeneral5 As String
    Public MyGeneral6 As String
    Public MyItem As item_module.ItemClass
    Public myItemMaxQty As Double
    Public myItemRateA As Double
    Public myItemRateB As Double
    Public myItemRateC As Double
    Public myItemRateD As Double
    Public myItemRateE As Double
    Public myItemRateF As Double
    Public myItemRateG As Double
    Public myItemRateH As Double
    Public myItemRateI As Double
    Public myItemPrate As Double
    Public myItemLPRate As Double
    Public MyItemCode As Double 'Get the Item Code
    Public MyItemSrate As Double
    Public MyItemTaxT As Double
    Public MyItemTaxP As Double
    Public MyItemTaxIE As Double
    Public MyItemDisc1 As Double
    Public MyItemDisc2 As Double
    Public MyItemVdis1 As Double
    Public MyItemVdis2 As Double
    Public MyItemSpecDisc As Double
    Public MyItemSpecDiscOnQty As Double
    Public MyItemMaximumDiscount As Double
    Public myItemCodeName As String
    Public myItemName As String

    Public MyItemGroup As String
    Public MyItemCat As String
    Public myItemBatch As String
    Public MyItemPack As Double
    Public MyItemMrp As Double
    Public MyItemTax As Double
    Public myItemUnit As String
    Public myItemUnit2 As String
    Public myItemRackno As String
    Public myItemSecondName As String
    Public myItemSec1 As String
    Public myItemSec2 As String
    Public myItemSec3 As String
    Public myItemSec4 As String
    Public myItemSec5 As String
    Public myItemSec6 As String
    Public myItemSec7 As String
    Public myItemSec8 As String
    Public myItemGcode As String
    Public myItemGcode2 As String
    Public myItemGcode3 As String
    ''' <summary>
    ''' Both dates default to Date.MinValue until assigned, so a test for a missing date has to
    ''' compare against that value rather than Nothing.
    ''' </summary>
    Public myItemExp As Date
    Public myItemMfg As Date
    Public myItemBestBeforeType As String
    Public myItemBestBefore As Integer
    Public myItemMin As Double
    Public myItemMax As Double
    Public myItemDecimal As String
    Public MyBatch As String
    Public MyItemBoxNo As String
    Public myOptiSph As String
    Public myOptiCyl As String
    Public myOptiAxis As String
    Public myOptiAdd As String
    Public myTimberWtQty As Double
    Public myTimberHtQty As Double
    Public myTimberLnQty As Double
    Public myTimberPcsQty As Double
    Public myVDis1Type As String
    Public myVDis2Type As String
    Public myListModify As Boolean
    Public myItemTaxDetailModify As String
    Public myItemLBT As Double
    Public myItemSchH As String

    Public myItemSchH1 As String
    Public myItemNarco As String
    Public myItemSecondryDetail As String
    Public myItemSpecialQty As Double
    Public myItemSpecialQtyWiseRate As Double

    ''' <summary>
    ''' Dim at class level is Private, so this flag is visible only inside the form, like every
    ''' other Dim field in this class.
    ''' </summary>
    Dim haveSchh As Boolean
    Public myExciseOn As String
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

    Public BarVatTotal As Double
    Public BarVatCessTotal As Double
    Public End_PGDN As String

    Public MyTranOtherDetails As TranOtherDetailsClass

    Public transType As String
    Public transFlg As String
    Public transFlag As String
    Public ModifyDirectType As String
    Public oldBillDate As Date
    Public oldBillDateStockRec As Date
    Public oldBillNo As String
    Public oldType As String
    Public oldBillToName As String
    Public oldSalesMan As String
    Public oldStatus As String
    Public oldStoreFrom As String
    Public oldStoreTo As String
    Public oldStoreFromName As String
    Public oldStoreToName As String
    Public oldBillamount As Double
    Public myEntryBy As String
    Public myEntryDate As String
    Public checkbillno As String
    ''' <summary>
    ''' These five fields have no As clause, so they are typed Object and can hold values of any
    ''' type. Reading them as numbers or strings needs a conversion or late binding. With Option
    ''' Strict On, a declaration without an As clause does not compile.
    ''' </summary>
    Public tStatus
    Public tPcode
    Public tNo
    Public tPname
    Public tMRname
    Public tMRcode As String
    ''' <summary>
    ''' Holds Date.MinValue until assigned.
    ''' </summary>
    Public tDt As Date
    Public tVoucher As Double
    Public truefalse As Boolean
    Public netrate As Double
    ''' <summary>
    ''' Int16 holds -32768 to 32767; assigning a value outside that range throws OverflowException
    ''' when overflow checks are on.
    ''' </summary>
    Public otheraddless As Int16
    Public otherledname1 As String
    Public otherledname2 As String
    Public otherledname3 As String
    Public MyOtherLedCode1 As String
    Public MyOtherLedCode2 As String
    Public MyOtherLedCode3 As String
    Public MyOtherPer1 As Double
    Public MyOtherPer2 As Double
    Public MyOtherPer3 As Double
    Public MyOtherAmt1 As Double
    Public MyOtherAmt2 As Double
    Public MyOtherAmt3 As Double
    Public CashFromJob As Double

    Public myOtherAmtExtraTotal As String
    Public myOtherAmtExtraTotalString As String

    Public ItemTotalAmount_LossIndication As Double


    Public sddisamo As Double
    Public taxtype As String
    Public taxcode As Double
    Public taxamo As Double
    ''' <summary>
    ''' Also Int16, with the same -32768 to 32767 range as otheraddless.
    ''' </summary>
    Public multiUnitQty As Int16

    Public totalIgst As Double
    Public totalSgst As Double
    Public totalCgst As Double

    Public RowIndex As Integer



    Dim textsOfItems As Boolean
    Dim ExpDate As Date
    Dim MfgDate As Date

    Dim cb As Boolean
    Dim oldbds1 As Object
    Dim oldbds2 As Double

    ''' <summary>
    ''' Color is a structure, so these private color fields default to Color.Empty rather than
    ''' Nothing.
    ''' </summary>
    Private colorMybaseBack As System.Drawing.Color
    Private colorMybaseLabelFore As System.Drawing.Color
    Private colorMybaseTextFore As System.Drawing.Color
    Private colorMybaseSelectedBack As System.Drawing.Color
    Private colorMybaseSelectedFore As System.Drawing.Color
    Private ColorMybaseSelectedForeDGV As System.Drawing.Color
    Private headingcaption As String
    ''' <summary>
    ''' A DataGridViewCellStyle is a reference type, so this field is Nothing until a style object
    ''' is stored in it.
    ''' </summary>
    Private m_SelectedStyle As DataGridViewCellStyle
    ''' <summary>
    ''' Defaults to 0, which is also the index of a grid's first row, so the default alone cannot
    ''' mark "no row selected".
    ''' </summary>
    Private m_SelectedRow As Integer

    Public printAllType As String
    Public printWhat As String
    Private SeleBRC As String
    Dim dateValidated As Boolean
    Dim totalQty As Double
    Dim totalQty1 As Double
    Dim totalQty2 As Double
    Dim totalQtyFree As Double
    Dim totalQtySecond As Double
    Dim totalQtySecondLoose As Double
    Dim bulkLtr As Double
    ''' <summary>
    ''' Declared as a two-dimensional String array without bounds, so it is Nothing until ReDim or
    ''' an assignment sizes it. Indexing it before that throws NullReferenceException.
    ''' </summary>
    Dim bulkLtrArray(,) As String


    ''' <summary>
    ''' Each of these DataTables is Nothing until assigned. Assigning one table to two fields makes
    ''' both fields refer to the same table, so edits through either field are seen by both.
    ''' </summary>
    Public dtDis As DataTable
    Public dtDisOld As DataTable
    Public testRptDt As DataTable
    Public dtSubDis As DataTable
    Public dtDisStoreTo As DataTable
    Public dtGst As DataTable
    Public meLoaded_Challan As Boolean

    Public meLoaded_Order As Boolean

    Public meLoaded_Job As Boolean
    Public myCashReceived As Double
    Public myCard1Amount As Double
    Public myCard2Amount As Double
    Public myChequeAmount As Double
    Public MyCashReceivedReturn As Double
    Public myDgvCurrentCellName As String


    ''' <summary>
    ''' Integer counter starting at 0.
    ''' </summary>
    Dim printCopyNumber As Integer


    Dim remLineAdd As String
    Dim isCancel As Boolean
    Dim meAsGst As String

    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceA As Double
    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceB As Double
    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceC As Double
    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceD As Double
    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceE As Double
    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceF As Double
    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceG As Double
    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceH As Double
    Public mySaleRateChangeOnPurchaseMrpBaseDifferenceI As Double

    Public myOutDt As DataTable
    Public myDtPayModes As DataTable
    Public OutStandingAmountCheckInPayModesSplit As Double
    Dim UserPowerMaximumDiscount As Double

    Public MyCashAdvisor As CashAdvisorUserControl
    Public MyCustomerDisplayForm As CustomerDisplayForm
    ''' <summary>
    ''' ReadOnly allows assignment only in this declaration or in a constructor of this class.
    ''' Afterwards the reference cannot change, though the menu's own contents can.
    ''' </summary>
    Private ReadOnly gridContextMenu As ContextMenuStrip


    ''' <summary>
    ''' Int32 is the same type as Integer, so this field behaves exactly like the Integer fields.
    ''' </summary>
    Dim mePrintOneTime As Int32
    Public PaymentStatus As Boolean

    Public OtpStatus As Boolean
    Public OtpSentStatus As Boolean

    Public AutoBatchTable As DataTable
    Dim mytxt As String
    ''' <summary>
    ''' Private, unlike the Public MyCashAdvisor and MyCustomerDisplayForm fields, so only code
    ''' inside the form can reach this control.
    ''' </summary>
    Private MyQrScanner As ScanQrControl
    Dim LedgerCodesOf_DeletedVouchers As String

    Dim meEscFromBillNo As Boolean
    Dim KeyUpPress As Boolean
    Dim BillNoChangeProcessStatus As Boolean
    Dim LimitedItemsInSales As Boolean
    Dim myBarcodeTemprory As String
    Dim chkDiscount As Boolean
    Public amountEnter As Boolean
    Public amountEnterQtyRate As String
    Dim BillDiscountAllowedByNotification As Boolean
    Dim BillDiscountAllowedPercentage As Double
    Dim oldCalc As String

    ' for WeldaLio

    Dim isWeldaLioInvoice As Boolean
    ''' <summary>
    ''' Doubles starting at 0, visible only inside the form.
    ''' </summary>
    Dim WeldaLioDiscount As Double
    Dim WeldaLioDiscountScotch As Double
    Dim WeldaLioCardno As String
    Dim WeldaLioImage As String

    Dim mydtMdis As DataTable
    Public myPartyMobileNo As String
    Public myPartyCrmMobileNo As String
    Public myPartyCrmEmail As String
    '***Import Exel*********
    Dim importFileName As String
    ''' <summary>
    ''' The only member whose type comes from the System.Data.OleDb import. It is Nothing until a
    ''' connection object is assigned.
    ''' </summary>
    Dim im As OleDbConnection
    '***Import Exel*********

    ' POS TOUCH IMAGE

    Dim myPosTouchCateName() As [String]
    Dim myPosTouchCateCode() As [String]
    Dim myPosTouchItemsName() As [String]
    Dim myPosTouchItemsCode() As [String]
    ''' <summary>
    ''' Start indexes default to 0, the first position of an array or DataView.
    ''' </summary>
    Dim myPosTouchCateStart As Integer
    Dim myPosTouchItemsStart As Integer
    ''' <summary>
    ''' DataView fields start as Nothing until a view is assigned.
    ''' </summary>
    Dim dvPosCateg As DataView
    Dim dvPosItems As DataView

    Dim PressInsert As Boolean
    ''' <summary>
    ''' Private reference to a KeyBoardNumbersUC instance. It is Nothing until one is assigned.
    ''' </summary>
    Dim KeyBoardNumber As KeyBoardNumbersUC
End Class
