' Declares the controls and state fields of a ledger opening-balance form, with a constructor that
' builds the form as an MDI child and a Dispose override. The constructor calls
' InitializeComponent first, then sets MdiParent to MainMdi, then shows mainform. Dispose releases
' the components container and then defers to the base form.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ledgeropeningbalanceform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The controls are declared WithEvents, so any handler with a Handles clause for one of them
    ''' is attached or detached each time that field is assigned.
    ''' </summary>
    Public WithEvents txtOpType As System.Windows.Forms.TextBox
    Public WithEvents txtOpening As System.Windows.Forms.TextBox
    Public WithEvents lblOpeningHed As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents panelOpening As System.Windows.Forms.Panel
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents panelDebit As System.Windows.Forms.Panel
    Public WithEvents panelCredit As System.Windows.Forms.Panel
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblNameHed As System.Windows.Forms.Label
    Friend WithEvents btnOQuit As System.Windows.Forms.Button
    Friend WithEvents btnOclear As System.Windows.Forms.Button
    Friend WithEvents btnOmodify As System.Windows.Forms.Button
    Friend WithEvents btnOSave As System.Windows.Forms.Button
    Friend WithEvents txtBalType As System.Windows.Forms.TextBox
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblPending As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents LblInterest As System.Windows.Forms.Label
    Friend WithEvents TxtInterest As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These Public fields can be read and set by other code holding the form instance, unlike the
    ''' Dim fields below, which are private to the class.
    ''' </summary>
    Public myAcGrList As String
    Public myOpening As Double
    Public myDebit As Double
    Public myCredit As Double
    Public myBalance As Double
    Public myOpType As String
    Public myBalType As String
    Dim X As Short
    Dim exportAs As String
    Dim MyLedgerId As String
    Dim myAcGrId As String
    Dim myDrCr As String
    Dim myOutStd As Double
    Dim myLedgerBalMethod As String
    Dim myBal As String
    Dim MyLed_Index As Integer
    ''' <summary>
    ''' A single Dim with one trailing As Color gives all five of these names the Color type.
    ''' </summary>
    Dim colorMybaseBack, colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color
    Dim myDt As DataTable
    Dim myRef As String
    Dim rowIndex As Integer
    Dim dateValidated As Boolean
    Dim KeySave As Integer
    Dim KeyPrint As Integer
    Dim mySvoucher As Double
    Dim myOvoucher As Double
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    Dim repDr As DataRow
    Dim carrDebit As Double
    Dim carrCredit As Double
    Dim repDs As DataSet
    Dim repDsL As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim ExcelFilename As String
    Dim PDFfileName As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' MainMdi must be a form with IsMdiContainer set, or WinForms throws on this assignment.
        ' The form is then shown inside MainMdi's client area.
        MyBase.MdiParent = MainMdi
        ' Each new instance of this form also shows mainform.
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose call (Disposing True), and only when
        ' the container was created; the Nothing check avoids a NullReferenceException.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs in every case, so the form's own resources are released even when
        ' components is Nothing.
        MyBase.Dispose(Disposing)
    End Sub
End Class
