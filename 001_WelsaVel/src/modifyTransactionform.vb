' Declares part of a designer-generated Windows Forms form class: controls that expose events
' through WithEvents, followed by public and private fields of date, string, numeric, data and
' form types. No methods appear here, so each field keeps its language default until some code
' assigns it: Nothing for strings, arrays, objects and tables, zero for numbers, False for Boolean
' and Date.MinValue for dates. The Public fields can be set by other code in the same assembly
' before the form reads them.
Imports CDS
Imports System.ComponentModel
Imports System.Net.WebRequestMethods
Imports System.IO.Ports
Imports System.Web
Imports System.Web.UI
Imports TaxProEWB.API
Imports TaxProEInvoice.API
Imports System.Drawing
Imports System.Drawing.Text
Imports Ionic.Zip
Imports System.Drawing.Printing
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The class itself is Friend, so Public here reaches no further than Friend: both are visible
    ''' only inside the same assembly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this control; assigning a new instance to the field
    ''' moves those handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents btnPrintReport As WavesButton
    Friend WithEvents panelFooterLeft As System.Windows.Forms.Panel
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents cmbGraphStyle As System.Windows.Forms.ComboBox
    Friend WithEvents panelFilter As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtFiltMr As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltCity As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtFiltParty As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtFiltRout As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtFiltNoTo As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtFiltNoFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltArea As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaskedTextBox.Text can include mask literals and prompt characters, depending on
    ''' TextMaskFormat, so its text may not be a bare date string.
    ''' </summary>
    Friend WithEvents txtFiltDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtFiltDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMrReport As System.Windows.Forms.TextBox
    Friend WithEvents txtCityReport As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPartyReport As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtRoutReport As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtAreaRerpot As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents panelMenu As System.Windows.Forms.Panel
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents btnSaveSoft As WavesButton
    Friend WithEvents TxtEInvoiceFilter As TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtFiltEntryBy As TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents btnUploadEVSANO As WavesButton
    Friend WithEvents btnUploadWovvTech As WavesButton

    ''' <summary>
    ''' These start at Date.MinValue until assigned, so reading them before then yields the year 1
    ''' rather than a real range.
    ''' </summary>
    Public modDateFrom As Date
    Public modDateTo As Date

    ''' <summary>
    ''' Defaults to False when nothing sets it.
    ''' </summary>
    Public meChallan As Boolean

    Public mySearchVariable As String


    Public MyLedgerId As String

    Public myPartyCodeList As String
    Public myCityCodeList As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myMrCodeList As String

    Public myPartyCodeListReport As String
    Public myCityCodeListReport As String
    Public myAreaCodeListReport As String
    Public myRoutCodeListReport As String
    Public myMrCodeListReport As String
    Public myGroupCodeListReport As String

    Public LoadChallanPA As String

    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private KeySave As Integer
    Private ChallanAll As String

    'Declare color theme variables
    Private colorMybaseBack As Color
    Private colorMybaseLabelFore As Color
    Private colorMybaseTextFore As Color
    Private colorMybaseSelectedBack As Color
    Private colorMybaseSelectedFore As Color
    Private ColorMybaseSelectedForeDGV As Color
    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Private dateValidated As Boolean

    Private myDt As DataTable

    Private labelFormatString As String
    Private formatString As String
    Private vcnname As String
    Private datename As String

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
    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, unlike the other String fields, so calling
    ''' members such as Length on it before any assignment does not throw NullReferenceException,
    ''' while the same call on the others would.
    ''' </summary>
    Private filtNoFromTo As String = String.Empty
    Private repItem As String
    Private repStatus As String
    Private repOrder As String
    Private repTotal As String
    Private repFormat As String
    Private repDs As DataSet
    Private repDt As DataTable
    ''' <summary>
    ''' The adapter type comes from System.Data.OleDb; this field, like the DataSet, table and row
    ''' fields next to it, holds Nothing until assigned.
    ''' </summary>
    Private repDa As OleDb.OleDbDataAdapter
    Private repDr As DataRow
    ''' <summary>
    ''' Double fields start at 0.0; fractional sums in Double can carry small binary rounding
    ''' errors, for example 0.1 + 0.2 is not exactly 0.3.
    ''' </summary>
    Private subCash As Double
    Private SubCr As Double
    Private totCash As Double
    Private totCr As Double
    Private totCard1Net As Double
    Private totCard2Net As Double
    Private totChequeNet As Double
    Private totGross As Double
    Private totDisc As Double
    Private totTax As Double
    Private totOther As Double
    Private totRoff As Double
    Private totTotal As Double

    Private lenOfNo As Integer
    Private pos As Integer
    Private poe As Integer
    Private lng As Integer
    Private countBill As Double
    Private countItem As Double
    Private countQty As Double
    Private countQty1 As Double
    Private countQty2 As Double

    Private countItemR As Double
    Private countQtyR As Double
    Private countQty1R As Double
    Private countQty2R As Double

    ''' <summary>
    ''' Both arrays are declared without a size, so they are Nothing until ReDim or an assignment
    ''' gives them elements; indexing them before that throws.
    ''' </summary>
    Private ftp_LabelColumn() As Short
    Private ftp_LabelRow() As Short
    ''' <summary>
    ''' One As clause covers every name before it, so LabelNo and LabelColNo are both Object.
    ''' </summary>
    Public LabelNo, LabelColNo As Object
    Public LabelRowNo As Short

    ''' <summary>
    ''' Int16 and Short are the same type, so each of these fields holds -32768 to 32767.
    ''' </summary>
    Private x1 As Int16
    Private y1 As Int16
    Private x2 As Int16
    Private y2 As Int16
    Private LineSize As Short
    Private R As Short
    Private G As Short
    Private B As Short
    Private decim As Integer

    Public rowno As Integer
    Public QT As Integer
    ''' <summary>
    ''' Both PageNo and noOfPage are Long, because the As clause applies to each name in the list.
    ''' </summary>
    Public PageNo, noOfPage As Long

    Private fdt As DataTable

    ''' <summary>
    ''' These hold references to a grid and a panel and are Nothing until assigned.
    ''' </summary>
    Private eDGV As DataGridView
    Private ePanel As System.Windows.Forms.Panel

    Public meLoadAs As String
    Public meFocusTo As Object
    Public meLoadFrom As String
    ''' <summary>
    ''' While this field holds a form, that form cannot be garbage-collected as long as this form is
    ''' reachable.
    ''' </summary>
    Public meLoadFromForm As System.Windows.Forms.Form
    Public meLoadFromIndex As Integer

    ''' <summary>
    ''' Like the other String fields here, this is Nothing until set.
    ''' </summary>
    Public myOrderNumberTrack As String
End Class
