Imports System.Data.OleDb
Imports WelsaVel.RestfulService.BusinessCrudApiService
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DataImportExportForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only an explicit dispose (disposing True) releases the designer's component
            ' container. During finalization it is left alone, and the null check covers a form
            ' whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in the Finally block, the base form's own disposal still runs if
            ' disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on these controls attach their event handlers automatically.
    ''' </summary>
    Friend WithEvents txtTfCrNote As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDebit As System.Windows.Forms.Label
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents txtDupDateWise As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtTfPR As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblSR As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTfSR As System.Windows.Forms.TextBox
    Friend WithEvents lblPR As System.Windows.Forms.Label
    Friend WithEvents TxtTfOR As TextBox
    Friend WithEvents TxtTfOI As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents LblOR As Label
    Friend WithEvents LblOI As Label

    ''' <summary>
    ''' These settings are public fields, so other code can read or assign them directly. None has
    ''' an initializer, so each starts as Nothing.
    ''' </summary>
    Public myReportType, myPartyCodeList, myCityCodeList, myAreaCodeList, myMrId As String
    Public myRoutCodeList, mySeries, myStore, myStoreName, myOperatorList, mySalesLedgerCodeList, mySalesTaxLedgerCodeList As String
    Public mySeriesSR, mySeriesPR, mySeriesOI, mySeriesOR, mySeriesRec, mySeriesPay, mySeriesJur, mySeriesCr, mySeriesDr As String
    ''' <summary>
    ''' These paging counters are form-level Integers, so they start at zero and keep their values
    ''' between method calls.
    ''' </summary>
    Private TotalPage As Integer
    Private RowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    Public repParty As String
    Public repCity As String
    ''' <summary>
    ''' Until assigned, these Date fields hold Date.MinValue.
    ''' </summary>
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
    ''' These data objects live at form level, so they outlive any single method. None is created
    ''' here, so each is Nothing until assigned.
    ''' </summary>
    Private repDs As DataSet
    Private repDt As DataTable
    Private repDa As OleDbDataAdapter
    Private repDr As DataRow
    ''' <summary>
    ''' These running totals are Doubles that start at 0.
    ''' </summary>
    Private subCash, SubCr, totCash, totCr, totGross, totDisc, totTax, totOther, totRoff As Double
    Private totTotal, qty, fqty As Double
    Private meChallan As Boolean
    Private ExcelFilename As String
    ''' <summary>
    ''' Of these fields, only print gets an initial value, so it starts as String.Empty rather than
    ''' Nothing.
    ''' </summary>
    Public print As String = String.Empty

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent after InitializeComponent makes the form an MDI child. Windows Forms
        ' throws if MainMdi is not an MDI container at that moment.
        MdiParent = MainMdi
        ' Show is called on mainform each time one of these forms is constructed.
        mainform.Show()
    End Sub
End Class
