' Declares the designer-side half of a voucher entry form: its controls and a broad set of public
' fields that callers or the form's other code can set before or while it is shown. The
' constructor builds the controls, attaches the form to MainMdi as an MDI child and shows
' mainform. Dispose releases the designer's component container before the base form cleans up.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports System.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As ToolTip
    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in this partial class bind to these controls
    ''' through Handles clauses, and rebinds them whenever the field is reassigned.
    ''' </summary>
    Public WithEvents txtDebit As System.Windows.Forms.TextBox
    Public WithEvents txtCredit As TextBox
    Public WithEvents txtParty As TextBox
    Public WithEvents panelCredit As Panel
    Public WithEvents panelDebit As Panel
    Public WithEvents panelHeader As System.Windows.Forms.Panel
    Public WithEvents btnPrintVoucher As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents btnModify As System.Windows.Forms.Button
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents panelButtons As System.Windows.Forms.Panel
    ''' <summary>
    ''' Friend limits these controls to code in the same assembly, unlike the Public controls above,
    ''' which other assemblies can also reach.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents panelCompany As Panel
    Friend WithEvents lblCompAdd As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label

    Public meAutoResave As String
    Public meAsDuplicate As Boolean
    Public myVoucherNo As Double, myUniqueId As String
    Public myEntryNo As String, myPartyCode As String, myPartyGroup As String, myPartyScode As String
    Public myPartyName As String, myPartyBalance As Double, myPartyBalType As String, myCurDrCr As String
    Public myPartyBalancingMethod As String, myPartyAddress As String, myPartyCity As String, myPartyContact As String
    Public myPartyMobile As String, myPartyPhone As String, myPartyMr As String, myPartyArea As String, myPartyRout As String
    Public myPartyLedgerType As String, myPartyBankN As String, myPartyBankB As String, myPartyBankChqSer As String, myPartySendSMS As String
    Public oldEntryBy As String
    Public oldEntryDate As String, oldRecoDate As Date, isRecoDate As Boolean
    Public meLoadAs As String
    Public meCallFrom As Form
    Public meFocusTo As Object
    Public meVoucherBook As String
    Public meVoucherType As String
    Public meAsPDC As String
    Public meAsGST As String
    Public myBook As String, myType As String
    Public meNewModify As String
    Public meNarrType As String
    Dim dateValidated As Boolean
    Public myVoucherBlockDay As String
    Public OleAdjRemark As String
    Public mySeries As String

    Dim dbId As String, cdId As String
    Public di As Integer
    Dim xx As Double
    Public rep As Boolean
    Dim dtot As Double, ctot As Double
    Public vchno As String
    Dim oldid As Double, oldname As String
    Dim ColorMybaseBack As Color, ColorMybaseFore As Color, ColorMybaseSelectedFore As Color, ColorMybaseSelectedBack As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Public dtVoucher As DataTable, dtOut As DataTable
    Public myDt As DataTable, dtGst As DataTable
    ''' <summary>
    ''' Starting at String.Empty means comparisons and concatenation work before the first
    ''' assignment without a Nothing check.
    ''' </summary>
    Dim myDateContinue As Date, myVchContinue As String = String.Empty
    Dim OldChq As String, vchValidate As Boolean, myVchKey As Integer
    Public myAutoLoad_Ledger As Boolean
    Dim myAutoCompleteVehileNo As AutoCompleteStringCollection
    Public myVchChange As Boolean
    Public taxClubing_dFrom As Date
    Public taxClubing_dTo As Date
    Public myItemCode As Double, myItemQty As Double, myNo5 As Integer

    Public MyLedgerCodes_ForBalanceUpdate As String = String.Empty
    ''' <summary>
    ''' A separate log book instance is created for each form, during field initialization, before
    ''' the constructor body runs.
    ''' </summary>
    Dim MyUserLogBook As New PowerModule.UserLogBook

    Dim tmp As Boolean = False
    Dim KeyBlockCheck As Integer = 0

    Dim chqValid As Boolean
    Dim smsLedDt As DataTable

    ''' <summary>
    ''' Marks the constructor as non-user code, so the debugger steps over it by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose call passes True. components can be Nothing when the designer
        ' added no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path, so the base form always releases its window handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub
End Class
