' Declares the designer-side part of a Windows Forms window that holds two data grids, labels,
' panels and buttons, together with form-level fields for report filters, paging, running totals
' and tax amounts. The constructor builds the controls, attaches the form as a child of the
' MainMdi window and then shows mainform. Dispose releases the designer's component container
' before base cleanup runs. Every field is per-instance state, so values persist for the life of
' one form object unless other code resets them.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Math
Imports WaveControlLib
Imports WaveControlLib.ControlDateFinalize
Imports WelsaVel.BusinessClass
Imports WavesRestAPIService
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Windows.Forms.DataVisualization.Charting
Imports TaxProEInvoice.API
Imports TaxProEInvoice.API.ApiPlatform
Imports Newtonsoft.Json.Linq
Imports WelsaVel.Bl
Imports Newtonsoft.Json
Imports WavesRestAPIService.RestService
Imports WavesWhatsApp
Imports WelsaVel.MultiSeriesModule
Imports Ionic.Zip
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The container is released only on an explicit dispose; when Disposing is False, managed
        ' objects are left alone.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If, so the form's own cleanup runs on both the explicit
        ' and the finalizer path.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on these grids, labels and buttons bind to their events once
    ''' InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents DGVN As DataGridView
    Friend WithEvents lblNTaxVal As Label
    Friend WithEvents lblNVal As Label
    Friend WithEvents panelTaxValue As Panel
    Friend WithEvents panelName As Panel
    Friend WithEvents lblComp As Label
    Friend WithEvents btnExcel As WavesButton
    Friend WithEvents lblInfo4 As Label
    Friend WithEvents lblInfo3 As Label
    Friend WithEvents lblInfo2 As Label
    Friend WithEvents lblInfo1 As Label
    Friend WithEvents lblInfo5 As Label
    Friend WithEvents panelInfo4 As Panel
    Friend WithEvents panelInfo3 As Panel
    Friend WithEvents panelInfo2 As Panel
    Friend WithEvents panelInfo1 As Panel
    Friend WithEvents panelInfo5 As Panel
    Friend WithEvents btnExportCancel As WavesButton
    Friend WithEvents Label1 As Label
    Friend WithEvents panelFormNo As Panel
    Friend WithEvents Label65 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents lblInfo7 As Label
    Friend WithEvents lblInfo6 As Label
    Friend WithEvents panelInfo7 As Panel
    Friend WithEvents panelInfo6 As Panel
    Friend WithEvents DGVL As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents PanelFooter As Panel
    Friend WithEvents Button1 As WavesButton
    Friend WithEvents BtnSeries As WavesButton

    ''' <summary>
    ''' These Public fields can be set from outside the form.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    Public meLoadUpTo As Date
    Public myFormName As String
    ''' <summary>
    ''' A Visual Basic array bound is the upper index, so this array and myDGV_Ordno each hold 101
    ''' strings, indices 0 through 100.
    ''' </summary>
    Public myDGV_At(100) As String
    Public myDGV_Ordno(100) As String
    Public myDgvIndex As Integer
    Public myMonth As Integer
    Public myYear As Integer
    Dim myOpe As Double
    Public myDateFrom As Date
    Public myDateTo As Date
    ''' <summary>
    ''' Starts True, so a new form instance begins in daily mode until this field is changed.
    ''' </summary>
    Dim meAsDaily As Boolean = True
    Dim fromDate As Date
    Dim toDate As Date

    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Public meAs As String
    Private myHsn As String = String.Empty
    Private myUnit As String = String.Empty
    Private myHsnGst As Double = 0.0
    Private myHsnCode As String = String.Empty
    Private myItemCode As Double = 0.0
    Dim myItemName As String = String.Empty
    ''' <summary>
    ''' A new SeriesClass is created with each form instance, so two open copies of the form do not
    ''' share it.
    ''' </summary>
    Public MySeries As New MultiSeriesModule.SeriesClass
    Dim midCommand As String = "mid"

    'Gstr2
    Dim taxableA As Double = 0.0 : Dim IgstA As Double = 0.0 : Dim CgstA As Double = 0.0 : Dim SgstA As Double = 0.0 : Dim CessA As Double = 0.0
    ''' <summary>
    ''' Each group lettered A to E keeps the same five figures (taxable, IGST, CGST, SGST, cess).
    ''' All start at zero and accumulate across calls unless they are reset.
    ''' </summary>
    Dim taxableB As Double = 0.0 : Dim IgstB As Double = 0.0 : Dim CgstB As Double = 0.0 : Dim SgstB As Double = 0.0 : Dim CessB As Double = 0.0
    Dim taxableC As Double = 0.0 : Dim IgstC As Double = 0.0 : Dim CgstC As Double = 0.0 : Dim SgstC As Double = 0.0 : Dim CessC As Double = 0.0
    Dim taxableD As Double = 0.0 : Dim IgstD As Double = 0.0 : Dim CgstD As Double = 0.0 : Dim SgstD As Double = 0.0 : Dim CessD As Double = 0.0
    Dim taxableE As Double = 0.0 : Dim IgstE As Double = 0.0 : Dim CgstE As Double = 0.0 : Dim SgstE As Double = 0.0 : Dim CessE As Double = 0.0
    ''' <summary>
    ''' Input tax credit totals and exempt purchase totals, kept separately for inter-state and
    ''' intra-state.
    ''' </summary>
    Dim inpIgst As Double = 0.0 : Dim inpCgst As Double = 0.0 : Dim inpSgst As Double = 0.0 : Dim inpCess As Double = 0.0
    Dim purExmpInter As Double = 0.0 : Dim purExmpIntra As Double = 0.0

    Private ExcelFileName As String
    ''' <summary>
    ''' These four Integers are the paging state, counting total pages, rows per page, and the
    ''' current page and row.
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
    Private repDs As DataSet
    Private repDt As DataTable
    ''' <summary>
    ''' An OleDb adapter, so the report data is filled through System.Data.OleDb into repDs and
    ''' repDt.
    ''' </summary>
    Private repDa As System.Data.OleDb.OleDbDataAdapter
    Private repDr As DataRow
    Private subCash As Double
    Private SubCr As Double
    Private totCash As Double
    Private totCr As Double
    Private totDebit As Double
    Private totCredit As Double
    Private totBal As Double
    Private totMonthly As Double

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' InitializeComponent has to run first so the controls exist before the form is attached.
        ' Setting MdiParent makes this form a child window of MainMdi, and the next line shows the
        ' default mainform instance each time this constructor runs.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub
End Class
