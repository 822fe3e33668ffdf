' Holds the state of a bill-wise report form: public filter fields, private paging counters,
' report range values, data-access holders and running totals. The constructor builds the designer
' controls and then attaches the form to MainMdi. Dispose releases the designer's component
' container before the base form cleans up.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnExcel As System.Windows.Forms.Button

    ''' <summary>
    ''' Public, so any code holding the form can set it, unlike the private report state below.
    ''' </summary>
    Public myReportFor As String

    Public myReportType As String
    Public myPartyCodeList As String
    Public myCityCodeList As String
    Public myAreaCodeList As String
    Public myMrId As String
    Public myRoutCodeList As String
    Public mySeries As String
    Public myStore As String
    Public myStoreName As String
    Public myOperatorList As String
    Public mySalesLedgerCodeList As String
    Public mySalesTaxLedgerCodeList As String

    ''' <summary>
    ''' Paging counters, all zero until assigned.
    ''' </summary>
    Private TotalPage As Integer
    Private RowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer

    Public repParty As String
    Public repCity As String
    Private repDateFrom As Date
    Private repDateTo As Date
    Private repNoFrom As String
    Private repNoTo As String
    Private repNoFromTO As String
    Private filtNoFromTo As String
    Private repItem As String
    Private repStatus As String
    Private repOrder As String
    Private repTotal As String
    Private repFormat As String

    ''' <summary>
    ''' Data-access holders; they are Nothing until assigned.
    ''' </summary>
    Private repDs As DataSet
    Private repDt As DataTable
    Private repDa As OleDbDataAdapter
    Private repDr As DataRow

    ''' <summary>
    ''' Subtotals for cash and credit amounts, kept apart from the grand totals below.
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
    Private qty As Double
    Private fqty As Double
    Private meChallan As Boolean
    ''' <summary>
    ''' Both multipliers start at 1, not the default 0.
    ''' </summary>
    Private slMulti As Integer = 1
    Private prMulti As Integer = 1
    Private ExcelFilename As String
    ''' <summary>
    ''' Starts as an empty string rather than Nothing.
    ''' </summary>
    Public print As String = String.Empty
    Private lenOfNo As Integer
    Private pos As Integer
    Private poe As Integer
    Private noString As String = String.Empty
    Private noStringPrint As String = String.Empty
    Private lng As Integer

    Private countBill As Double
    Private countItem As Double
    Private countQty As Double

    ''' <summary>
    ''' Set to 0 explicitly, which is also the Integer default.
    ''' </summary>
    Private headLength As Integer = 0
    Private dtHead As DataTable

    Private totcashSale As Double
    Private totcashReturn As Double
    Private totcashTotal As Double
    Private totcreditSale As Double
    Private totcreditReturn As Double
    Private totcreditTotal As Double

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        ' MdiParent is set before mainform.Show is called, so creating this form also shows
        ' mainform.
        mainform.Show()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose call, and only when the container
        ' exists.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in every case, whatever the branch above did.
        MyBase.Dispose(Disposing)
    End Sub

End Class
