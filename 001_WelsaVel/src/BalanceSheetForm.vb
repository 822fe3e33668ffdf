' Declares the balance-sheet form's controls and its fields for dates, print paging, ledger tables
' and running totals, all to be filled in elsewhere. The constructor builds the controls first,
' then attaches the form to the MainMdi container and shows mainform. Dispose releases the
' designer's component container, but only on an explicit dispose, and then hands off to the base
' form.
Imports WelsaVel.ColorMenuModule
''' <summary>
''' BalanceSheetForm
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Only fields declared WithEvents can be bound to handlers through Handles clauses. ToolTip1
    ''' is declared without it, so it cannot be.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents btnCancelPrint As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtFiltTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFiltFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents PanelHorizontal As System.Windows.Forms.Panel
    Friend WithEvents PanelGroupsLedger As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelGroupLedgerFooter As System.Windows.Forms.Panel
    Friend WithEvents PanelGroupLedgerHead As System.Windows.Forms.Panel
    Friend WithEvents PanelHorizontalFooter As System.Windows.Forms.Panel

    Private X As Short
    Public ALTkey As Integer = 0
    Public meLoadAs As String
    Public meLoadFrom As String
    Public myOrdno As String
    Public myLedId As String
    Private myColor As New Colors

    ''' <summary>
    ''' The colon separator puts several declarations on one line, but each is still its own public
    ''' field that code outside the form can read and write.
    ''' </summary>
    Public myOpening As Double : Public myDebit As Double : Public myCredit As Double : Public myBalance As Double
    Public myOpType As String : Public myBalType As String
    Public meHV As String
    Dim dateValidated As Boolean

    Private dtGroup As DataTable
    Private dtGroupDetail As DataTable
    Private dtLed As DataTable
    Private ExcelFilename As String
    Private myPrintStyle As String
    Private LastIndexGP As Double = 0
    Private LastIndexGL As Double = 0
    Private LastIndexVERT As Double = 0
    Private MergedWithOther As Boolean = False
    Private rowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    Private repDr As DataRow
    Private prnDt As DataTable
    Private opDb As Double
    Private opCr As Double
    Private debit As Double
    Private credit As Double
    Private balDb As Double
    Private balCr As Double
    Private myGroupName As String = String.Empty
    Private trialUptoDate As Date
    Private myDateUpTo As Date
    Private Old_Opening As Double = 0
    Private Old_Opntype As String = String.Empty
    Private BAL As Double = 0

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist before the form is attached. Setting
    ''' MdiParent throws an ArgumentException unless MainMdi is an MDI container.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi : mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when the call comes from the finalizer, and then managed components
        ' must not be touched. components stays Nothing when nothing was added to the container.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handle and controls are always
        ' released.
        MyBase.Dispose(Disposing)
    End Sub
End Class
