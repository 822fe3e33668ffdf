' Defines a Windows Forms window holding report filter inputs (text and masked text boxes), print,
' preview, email, export and cancel buttons, a PrintDocument and a DataGridView, plus public
' string fields, private paging counters and Double running totals. The constructor builds the
' controls, makes the form a child of the main MDI window and shows a second form. Dispose
' releases the designer component container before handing off to the base form cleanup.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses, and Friend
    ''' exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtRoutReport As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtAreaRerpot As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents panelControlReport As System.Windows.Forms.Panel
    Friend WithEvents txtReportFor As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMrReport As System.Windows.Forms.TextBox
    Friend WithEvents txtCityReport As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalReport As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtOrderReport As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNumberTo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNumberFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtItemsReport As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFormatReport As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The two date inputs are MaskedTextBox controls, unlike the other filter inputs, which are
    ''' plain TextBox controls.
    ''' </summary>
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnCancelReort As System.Windows.Forms.Button
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents DGV As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' These public strings are Nothing until some code assigns them, so string calls on them need
    ''' a Nothing check first.
    ''' </summary>
    Public myReportType As String
    Public myPartyCodeList As String
    Public myCityCodeList As String
    Public myAreaCodeList As String
    Public myMrId As String
    Public myRoutCodeList As String
    Public mySeries As String
    Public myStore As String
    Public myStoreName As String
    Public myGroupCode As String
    Public myGroupName As String
    Public myItemCodeList As String

    ''' <summary>
    ''' The Integer counters start at 0 because no initializer is given.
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
    ''' The data objects start as Nothing, so using them before assignment raises
    ''' NullReferenceException.
    ''' </summary>
    Private repDs As DataSet
    Private repDt As DataTable
    Private repDa As OleDbDataAdapter
    Private repDr As DataRow


    'Bills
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
    Private meChallan As Boolean
    ''' <summary>
    ''' Dim at class level is Private. Starting at String.Empty, not Nothing, lets string methods
    ''' run on it before any assignment.
    ''' </summary>
    Dim ExcelFilename As String = String.Empty
    Public print As String = String.Empty

    Private totcashSale As Double
    Private totcashReturn As Double
    Private totcashTotal As Double
    Private totcreditSale As Double
    Private totcreditReturn As Double
    Private totcreditTotal As Double
    ''' <summary>
    ''' An explicit = 0 gives the same value as a Double's default.
    ''' </summary>
    Private Sale As Double = 0
    Private Retu As Double = 0
    Private totSale As Double = 0
    Private totRetu As Double = 0
    Private totRecord As Double = 0

    Private netQt As Double = 0
    Private netFr As Double = 0
    Private netD1 As Double = 0
    Private netD2 As Double = 0
    Private netV1 As Double = 0
    Private netV2 As Double = 0
    Private netB As Double = 0
    Private netGr As Double = 0
    Private netAm As Double = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' My.Forms makes the default MainMdi instance on first access. Setting MdiParent throws
        ' ArgumentException unless that form is an MDI container.
        MdiParent = My.Forms.MainMdi
        ' Show is called on every construction. On a form that is already visible, it only makes
        ' the form visible again.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base cleanup run even if disposing the components throws.
        Try
            ' This is skipped when called from the finalizer (disposing False), so other managed
            ' objects are not touched. It is also skipped when no component container was made.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form then releases its window handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
