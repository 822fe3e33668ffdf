' Declares the state of a designer-generated Windows Forms partial class: public fields for ledger
' identifiers, debit, credit and balance amounts, and the calling form, plus private display
' colours.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so its events cannot be bound through a Handles clause and must
    ''' be attached with AddHandler.
    ''' </summary>
    Public ToolTip1 As ToolTip

    Public meLoadAs As String
    Public meCallTo As Form
    Public meFocusTo As Object
    Public myDataChange As String
    Public meReal As String
    ''' <summary>
    ''' Int16 holds only -32768 to 32767, and assigning a larger value raises an overflow error.
    ''' </summary>
    Dim comind As Int16
    Public MyLedgerId As String
    Public MyOrdno As String
    Public MyImagePath As String

    ''' <summary>
    ''' Amounts are Double, so decimal fractions such as 0.1 are stored only approximately.
    ''' </summary>
    Public MyLedgerDebit As Double
    Public MyLedgerCredit As Double
    Public MyLedgerBalance As Double
    Public MyLedgerBalType As String
    Public myMr As String
    Public myArea As String
    Public myRout As String
    Public myStore As String
    Public myGroupOfAccount As String
    Public MyPartyOthers_Tcs_LedgerId As String

    Public addans As String
    Public mess As String
    Public lastkeycode As Integer
    Public NameKey As Integer

    Private colorMybaseBack As Drawing.Color
    Private colorMybaseLabelFore As Drawing.Color
    Private colorMybaseTextFore As Drawing.Color
    Private colorMybaseSelectedBack As Drawing.Color
    Private colorMybaseSelectedFore As Drawing.Color
    Private ColorMybaseSelectedForeDGV As Drawing.Color
End Class
