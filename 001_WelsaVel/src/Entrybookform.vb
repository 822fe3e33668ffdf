' Designer half of a Windows Form that declares its controls and the state the form keeps: a party
' grid, filter text boxes for city, party, route, area and entry-by, colors, public settings a
' caller can fill in, and running totals and paging counters. Its constructor builds the controls
' first, then attaches the form to MainMdi as an MDI child and shows mainform. By the time a
' caller receives the instance, both of these steps have already run.
Imports MimeKit
Imports System.Net.Mail
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Util.Store
Imports Google.Apis.Services
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Entrybookform
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Child components are released only when called through Dispose rather than from the
        ' finalizer, and only if the designer created the container. The base call then runs in
        ' both cases.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblDetailCmd As System.Windows.Forms.Label
    Friend WithEvents LblExportCmd As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid's columns are the text columns PHead, PartyColon and PValue and the image column
    ''' PIcon, declared just below.
    ''' </summary>
    Friend WithEvents DGV_PARTY As System.Windows.Forms.DataGridView
    Friend WithEvents PHead As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents PartyColon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PbBankExcel As System.Windows.Forms.PictureBox
    Friend WithEvents panelFilter As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtEntryBy As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltCity As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtFiltParty As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtFiltRout As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtFiltArea As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label

    Dim colorMybaseBack As System.Drawing.Color
    Dim colorMybaseLabelFore As System.Drawing.Color
    Dim colorMybaseTextFore As System.Drawing.Color
    Dim colorMybaseSelectedBack As System.Drawing.Color
    Dim colorMybaseSelectedFore As System.Drawing.Color
    Dim ColorMybaseSelectedForeDGV As System.Drawing.Color

    Public myBookName As String
    Public meLoadAs As String
    Public myDrCr As String
    Public myDrCrTemp As String

    Public checkBook As String
    Public CheckType As String
    Public mySeries As String

    Public meAsWrongDate As Boolean = False

    ''' <summary>
    ''' These filter lists begin as empty strings rather than Nothing, so they hold a usable value
    ''' before anything assigns them.
    ''' </summary>
    Public PartyList As String = String.Empty
    Public CityList As String = String.Empty
    Public AreaList As String = String.Empty
    Public RoutList As String = String.Empty
    Public SalManList As String = String.Empty
    Public EntryByList As String = String.Empty
    Public EntryByEncrypted As String = String.Empty
    Public EntryByListEncrypted As String = String.Empty
    Private myDt As System.Data.DataTable
    Public myFromDate As Date
    Public myToDate As Date
    Private myDetail As String
    Private Debit_Total As Double
    Private Credit_Total As Double
    Private KeySave As Integer
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    Dim repDr As System.Data.DataRow
    Dim carrDebit As Double
    Dim carrCredit As Double
    Dim carrBalance As Double
    Dim myOpening As Double
    Dim myDebit As Double
    Dim myCredit As Double
    Dim myBalance As Double

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent makes this form open inside MainMdi. WinForms throws if MainMdi is not
        ' an MDI container, so construction fails in that case.
        Me.MdiParent = MainMdi
        ' mainform is shown on every construction, even before this form itself is shown.
        mainform.Show()
    End Sub

End Class
