' Declares the fields of a partial Windows Forms class for a secondary sales report dialog: text
' and masked boxes for filters, a preview and a cancel button, and a PrintDocument. Public string
' fields let other code pass in selection lists and a report type. Private fields hold the dataset
' objects, paging counters and running totals the report can use. The constructor builds the
' controls, attaches the form to an MDI parent and shows another form. Dispose releases the
' designer component container before the base form.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports WavesControlsLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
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
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtTotalReport As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtOrderReport As System.Windows.Forms.TextBox
    Friend WithEvents txtCashCreditReport As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNumberTo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNumberFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtItemsReport As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFormatReport As System.Windows.Forms.TextBox
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnCancelReort As System.Windows.Forms.Button
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' These public fields are assigned from outside the form. The class shown here only declares
    ''' them and never reads or writes them.
    ''' </summary>
    Public myReportType As String
    Public myPartyCodeList As String
    Public myCityCodeList As String
    Public myAreaCodeList As String
    Public myMrId As String
    Public myRoutCodeList As String
    Public myCompanyCodeList As String
    Public mySeries As String
    Public myStore As String
    Public myStoreName As String
    Public myOperatorList As String
    Public mySalesLedgerCodeList As String
    Public mySalesTaxLedgerCodeList As String

    ''' <summary>
    ''' Paging counters default to zero because they have no initializer.
    ''' </summary>
    Dim TotalPage, RowPerPage As Integer
    Dim curPage, curRow As Integer
    Public repParty As String
    Public repCity As String
    ''' <summary>
    ''' Date fields default to Date.MinValue until something assigns them.
    ''' </summary>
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
    ''' <summary>
    ''' The DataSet, DataTable, adapter and row fields start as Nothing.
    ''' </summary>
    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow
    'for total sales
    Dim subCash As Double
    Dim SubCr As Double
    Dim totCash As Double
    Dim totCr As Double
    ''' <summary>
    ''' Totals are Doubles, so sums of fractional amounts can carry binary rounding error.
    ''' </summary>
    Dim totGross, totDisc, totTax, totOther, totRoff As Double
    Dim totTotal As Double
    Dim qty, fqty As Double
    Dim meChallan As Boolean
    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, so string calls on it cannot throw a null
    ''' reference before it is assigned.
    ''' </summary>
    Public print As String = String.Empty
    Dim lenOfNo As Integer
    Dim pos, poe As Integer
    Dim noString As String = String.Empty
    Dim noStringPrint As String = String.Empty
    Dim lng As Integer
    'To Count
    Dim countBill As Double
    Dim countItem As Double
    Dim countQty As Double
    Dim headLength As Integer = 0
    Dim dtHead As DataTable
    'total sales data
    Dim totcashSale As Double
    Dim totcashReturn As Double
    Dim totcashTotal As Double
    Dim totcreditSale As Double
    Dim totcreditReturn As Double
    Dim totcreditTotal As Double

    Public Sub New()
        InitializeComponent()
        ' Assigning MdiParent throws ArgumentException in WinForms if the target form is not an
        ' MDI container.
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' When disposing is False (the finalizer path), the managed components are left alone,
            ' and the Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
