' Imports OleDb for the data adapter field; the class holds one form's designer-declared controls
' (party, route, area, voucher, series, ledger and date-range inputs, three buttons and a
' PrintDocument) plus public String fields other code can assign, and private paging counters,
' DataSet/DataTable/adapter slots and Double totals. Its constructor builds the controls, sets the
' MDI parent and shows another form.
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LBTReturnForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Dispose still runs if disposing the component container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True) and only when
            ' it was created; the finalizer path skips it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtPartyReport As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtRoutReport As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtAreaRerpot As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtVoucher As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtReportFor As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSeries As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtLedger As System.Windows.Forms.TextBox
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents btnPrintReport As Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument

    'Declaration
    Public meLoadFrom, meLoadAs As String
    Public myReportType As String
    Public myPartyCodeList, myCityCodeList, myAreaCodeList, myMrId, myRoutCodeList As String
    Public mySeries As String
    Public myStore As String
    Public myStoreName As String
    Public myType As String
    Public myLedgerCode As String
    Public myTaxLedgerCode As String

    ''' <summary>
    ''' Integer fields, so the paging counters start at 0 until assigned.
    ''' </summary>
    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer

    Public repParty, repCity As String
    Dim repDateFrom, repDateTo As Date
    Dim repNoFrom, repNoTo, repNoFromTO As String
    Dim filtNoFromTo As String
    Dim repItem, repStatus As String
    Dim repOrder, repTotal As String
    Dim repFormat As String

    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow
    ''' <summary>
    ''' Double accumulators start at 0.0 for each new form instance.
    ''' </summary>
    Dim subCash, SubCr As Double
    Dim totCash, totCr As Double
    Dim totGross, totDisc, totTax, totOther, totRoff, totTotal As Double
    Dim meChallan As Boolean
    ''' <summary>
    ''' print starts as String.Empty, while the other String fields start as Nothing.
    ''' </summary>
    Public print As String = String.Empty
    ''' <summary>
    ''' A new column-less DataTable is created per form instance.
    ''' </summary>
    Private sdt As New DataTable
    Dim totcashSale, totcashReturn, totcashTotal, totcreditSale, totcreditReturn, totcreditTotal As Double

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents controls exist before anything else
    ''' touches the form.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MdiParent = MainMdi
        ' This Show call runs every time a new instance of this form is constructed.
        mainform.Show()
    End Sub
End Class
