' Declares the controls and shared public state of a Windows Forms designer partial class: accept
' and cancel buttons, two masked text boxes, a set of check boxes, panels, a picture box, and nine
' GalsaNo controls laid out in a table panel. The constructor builds the controls, then attaches
' the form to the main MDI window, and Dispose releases the designer's component container before
' the base form.
Imports WelsaVelCTLs.EnterToTab
Imports WelsaVelCTLs
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Selectperiodform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As ToolTip
    Public WithEvents Label25 As Label
    Public WithEvents Label26 As Label
    Friend WithEvents btnAccept As WavesButton
    Friend WithEvents btnCancel As WavesButton
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents chkReceipt As CheckBox
    Friend WithEvents chkPayment As CheckBox
    Friend WithEvents chkJournal As CheckBox
    Friend WithEvents chkContra As CheckBox
    Friend WithEvents chkDebitNote As CheckBox
    Friend WithEvents chkCreditNote As CheckBox
    Friend WithEvents panelSelect As Panel
    Friend WithEvents panelMain As Panel
    Friend WithEvents chkPurchase As CheckBox
    Friend WithEvents chkSales As CheckBox
    Friend WithEvents btnMonthly As WavesButton
    Friend WithEvents btnItemLedger As WavesButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents LblToday As GalsaNo
    Friend WithEvents LblYesterDay As GalsaNo
    Friend WithEvents LblLast7 As GalsaNo
    Friend WithEvents LblLast15 As GalsaNo
    Friend WithEvents LblCurrMonth As GalsaNo
    Friend WithEvents LblLastMonth As GalsaNo
    Friend WithEvents LblCurrQuarter As GalsaNo
    Friend WithEvents LblLastQuarter As GalsaNo
    Friend WithEvents LblWholeYear As GalsaNo

    ''' <summary>
    ''' None of these public fields has an initializer, so the strings stay Nothing, the integers 0
    ''' and the form and object references Nothing until other code assigns them.
    ''' </summary>
    Public meLoadAs As String
    Public myFormName, myWork As String
    Public meCallFrom As Form
    Public meFocusTo As Object
    Public myLedgerId, myLedgerOrdno As String
    Public myLedgerName As String
    Public myLedgerCity As String
    Public myLedgerLoadAs As String
    Public TypeOfBook As String
    Public BookName As String
    Public TypeofCD As String
    Public mySeries As String
    ''' <summary>
    ''' Starts as False on every new instance.
    ''' </summary>
    Public dateValidated As Boolean

    Public myStore As String
    Public myStoreName As String
    Public intval, intval2, cirOrec As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the form is already built when it becomes an MDI
        ' child; reading My.Forms.MainMdi creates that form's default instance if none exists yet.
        MdiParent = My.Forms.MainMdi
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The container can be Nothing when the designer created no components that need it, so
        ' the check avoids a null call, while the base Dispose below still runs in every case.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
