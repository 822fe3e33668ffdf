' Declares the controls, report settings and running totals of a Windows Forms register print
' dialog, and wires the form into the application's MDI window when it is constructed. Form-level
' fields keep paging counters, filter values, a DataSet with its OleDb adapter, and cash, credit
' and tax sums, so every handler of the form sees the same values. Public fields let a caller set
' the report type, store and code lists before the form is shown. Dispose releases the designer's
' component container before the base form.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Math
Imports WelsaVel.common
Imports MimeKit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents so that event handlers elsewhere in the class can bind
    ''' to it with a Handles clause.
    ''' </summary>
    Friend WithEvents txtAreaRerpot As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents txtType As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTinNo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtMrReport As TextBox
    Friend WithEvents txtCityReport As TextBox
    Friend WithEvents txtVoucher As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNumberTo As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtNumberFrom As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtSeries As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtLedger As TextBox
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents btnPrintReport As Button
    ''' <summary>
    ''' WithEvents lets a Handles clause receive this document's printing events.
    ''' </summary>
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents btnExport As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents txtStatus As TextBox
    Friend WithEvents btnEmail As Button

    ''' <summary>
    ''' These are fields, not locals, so page and row positions keep their values between separate
    ''' handler calls on the same form.
    ''' </summary>
    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    ''' <summary>
    ''' Public fields can be assigned by the code that creates the form before it runs a report.
    ''' </summary>
    Public repParty As String
    Public repCity As String
    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repNoFrom As String
    Dim repNoTo As String
    Dim repNoFromTO As String
    Dim filtNoFromTo As String
    Dim repItem As String
    Dim repStatus As String
    Dim repOrder As String
    Dim repTotal As String
    Dim repFormat As String
    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow
    ''' <summary>
    ''' The sums are Doubles, so long series of additions can carry small binary rounding errors.
    ''' </summary>
    Dim subCash As Double
    Dim SubCr As Double
    Dim totCash As Double
    Dim totCr As Double
    Dim totGross As Double
    Dim totDisc As Double
    Dim totTax As Double
    Dim totOther As Double
    Dim totRoff As Double
    Dim totTotal As Double
    Dim meChallan As Boolean
    Dim ExcelFilename As String
    Public print As String = String.Empty
    Dim sdt As New DataTable
    Dim totcashSale As Double
    Dim totcashReturn As Double
    Dim totcashTotal As Double
    Dim totcreditSale As Double
    Dim totcreditReturn As Double
    Dim totcreditTotal As Double
    Public myReportType As String
    Public myPartyCodeList As String
    Public myCityCodeList As String
    Public myAreaCodeList As String
    Public myMrId As String
    Public myRoutCodeList As String
    Public mySeries As String
    Public myStore As String
    Public myStoreName As String
    Public myType As String
    Public myLedgerCode As String
    Public myTaxLedgerCode As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()
        InitializeComponent()
        ' InitializeComponent runs first so the controls exist before the form is attached.
        ' Assigning MdiParent makes this form a child of MainMdi, which WinForms allows only when
        ' that form is an MDI container.
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even if disposing the components throws. When
        ' disposing is False, the call comes from finalization and managed components are left
        ' untouched.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
