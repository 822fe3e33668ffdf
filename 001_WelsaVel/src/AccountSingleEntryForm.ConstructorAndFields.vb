' Declares the form's control references and the per-instance state that the rest of the class
' works with. Public fields can be set or read by any code holding the form, while the Dim fields
' stay internal to the class. The constructor builds the controls, makes the form an MDI child of
' MainMdi and shows mainform. Dispose frees the designer's component container before the base
' form cleans up.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AccountSingleEntryForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These WithEvents controls stay Nothing until InitializeComponent creates them; WithEvents
    ''' lets Handles clauses elsewhere in the class bind to their events.
    ''' </summary>
    Friend WithEvents panelTotal As Panel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents panelChq As Panel
    Friend WithEvents txtCheque As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents lblCD As Label
    Friend WithEvents lblVoucher As Label
    Friend WithEvents panelPrint As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents btnPrintNo As Button
    Friend WithEvents btnPrintReceiptYes As Button
    Friend WithEvents btnPrintAdviseYes As Button
    Friend WithEvents btnPrintVoucherYes As Button
    Friend WithEvents lblCode As Label
    Friend WithEvents txtEntryNo As TextBox
    Friend WithEvents lblEntryNo As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtBankBranch As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtBankName As TextBox
    Friend WithEvents Label7 As Label

    ''' <summary>
    ''' Public fields carry no initial values here, so each instance starts with Nothing for strings
    ''' and objects and zero for Doubles.
    ''' </summary>
    Public meOthers As String

    Public myVoucherNo As Double
    Public myUnId As String
    Public myEntryNo As String

    Public myCBname As String
    Public myCBcode As String
    Public myCBgroup As String
    Public myCB_ChqSer As String
    Public myDShCode As String
    Public myDShgroup As String
    Public myCShCode As String
    Public myCShgroup As String
    Public myOpe As Double
    Public myOpType As String

    Public myPartyCode As String
    Public myPartyGroup As String
    Public myPartyName As String
    Public myPartyBalance As Double
    Public myPartyBalType As String
    Public myCurDrCr As String


    Public myPartyBalancingMethod As String
    Public myPartyAdd As String
    Public myPartyCity As String
    Public myPartyContact As String
    Public myPartyPhone As String
    Public myPartyMobile As String
    Public myPartyMr As String
    Public myPartyArea As String
    Public myPartyRout As String
    Public myPartyBankN As String
    Public myPartyBankB As String
    Public myPartySendSms As String


    Public meLoadAs As String
    Public meCallFrom As Form
    Public meFocusTo As Object
    Public meNewModify As String

    Public OleAdjRemark As String

    Public meAsPDC As String

    ''' <summary>
    ''' Dim at class level makes these fields Private; Booleans start False, numbers zero, Color
    ''' fields Color.Empty.
    ''' </summary>
    Dim dateValidated As Boolean

    Dim dbId As String
    Dim cdId As String
    Dim rep As Boolean
    Dim oldid As Short
    Dim oldname As String
    Dim ColorMybaseBack As Color
    Dim ColorMybaseFore As Color
    Dim ColorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedBack As Color
    Dim ColorMybaseSelectedForeDGV As Color

    Public myDt As DataTable
    Public dtOut As DataTable
    Dim OldChq As String
    Public myVchContinueDr As String
    Public myVchContinueCr As String
    Public mySeriesCr As String
    Public mySeriesDr As String

    Dim vchValidate As Boolean
    Dim myVchKey As Integer


    ''' <summary>
    ''' The totals begin at zero for every new instance because nothing here assigns them.
    ''' </summary>
    Dim totDebit As Double
    Dim totDebitShort As Double
    Dim totCredit As Double
    Dim totCreditShort As Double

    Dim chqValid As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Setting MdiParent throws an ArgumentException if MainMdi is not an MDI container.
        MdiParent = MainMdi
        ' mainform.Show() runs each time a new instance of this form is constructed.
        mainform.Show()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, as on the finalizer path, the managed components are left
            ' alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally means the base form is still disposed even if
            ' components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub


End Class
