' Windows Forms designer half of a stock and sales analysis form: it releases the form's component
' container on disposal and declares the form's controls and fields. Public fields carry report
' selections such as party, group, store and code lists that other code can set on an instance.
' Private fields and Double counters hold per-report state and totals, all reset to zero for each
' new instance. The constructor builds the controls, attaches the form to the main MDI window and
' shows another form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the container throws.
        Try
            ' disposing is False on the finalizer path, where managed components must not be
            ' touched, and components stays Nothing if no component ever registered.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtIssuValue As System.Windows.Forms.TextBox
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents btnPrintReport As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents TxtCategary As TextBox

    ''' <summary>
    ''' Plain public fields have no validation, so whatever a caller assigns before showing the form
    ''' is used as is.
    ''' </summary>
    Public myReportType As String
    Public mySeries As String

    Public myMrId As String
    Public myMrName As String
    Public myMrCity As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String

    Public myPartyId As String
    Public myPartyName As String
    Public myPartyCity As String

    Public myGroupCode As String
    Public myGroupName As String
    Public myCategCode As String

    Public myPartyCodeList As String
    Public myCityCodeList As String

    Public myStore As String
    Public myStoreName As String
    Public myStoreCount As Integer

    Private repDateFrom As DateTime
    Private repDateTo As DateTime
    Private repArea As String
    Private repRout As String
    Private repOperator As String
    Private repDt As DataTable
    Private repDr As DataRow
    Private rowPerPage As Integer
    Private curPage As Integer
    Private curRow As Double
    Private totCash As Double
    Private totCr As Double
    Private subCash As Double
    Private subCr As Double
    Private repTotal As Double
    Private totRecord As Double
    Private mePrint As String
    Private repNoFrom As String
    Private repNoTo As String
    Private repNoFromTO As String
    Private filtNoFromTo As String

    ''' <summary>
    ''' Class-level Dim is Private in VB; these initializers run again for every new instance.
    ''' </summary>
    Dim Sale As Double = 0
    Dim Retu As Double = 0
    Dim totSale As Double = 0
    Dim totRetu As Double = 0

    Dim opeQ As Double = 0
    Dim opeF As Double = 0
    Dim opeV As Double = 0
    Dim recQ As Double = 0
    Dim recF As Double = 0
    Dim recV As Double = 0
    Dim recRQ As Double = 0
    Dim recRF As Double = 0
    Dim recRV As Double = 0
    Dim isuQ As Double = 0
    Dim isuF As Double = 0
    Dim isuV As Double = 0
    Dim isuRQ As Double = 0
    Dim isuRF As Double = 0
    Dim isuRV As Double = 0
    Dim balQ As Double = 0
    Dim balF As Double = 0
    Dim balV As Double = 0

    Dim opeQtot As Double = 0
    Dim opeQtot1 As Double = 0
    Dim opeQtot2 As Double = 0
    Dim opeVtot As Double = 0

    Dim recQtot As Double = 0
    Dim recQtot1 As Double = 0
    Dim recQtot2 As Double = 0
    Dim recVtot As Double = 0

    Dim recRQtot As Double = 0
    Dim recRQtot1 As Double = 0
    Dim recRQtot2 As Double = 0
    Dim recRVtot As Double = 0

    Dim isuQtot As Double = 0
    Dim isuQtot1 As Double = 0
    Dim isuQtot2 As Double = 0
    Dim isuVtot As Double = 0

    Dim isuRQtot As Double = 0
    Dim isuRQtot1 As Double = 0
    Dim isuRQtot2 As Double = 0
    Dim isuRVtot As Double = 0

    Dim balQtot As Double = 0
    Dim balQtot1 As Double = 0
    Dim balQtot2 As Double = 0
    Dim balVtot As Double = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()
        InitializeComponent()
        ' Setting MdiParent throws an ArgumentException unless MainMdi is an MDI container;
        ' accessing My.Forms creates the default instance if none exists.
        Me.MdiParent = My.Forms.MainMdi
        ' Shows the default mainform instance on every construction of this form.
        My.Forms.mainform.Show()
    End Sub

    ''' <summary>
    ''' Has no initializer, so it stays Nothing until assigned.
    ''' </summary>
    Dim dt As DataTable
End Class
