' A Windows Forms designer class that declares the form's command labels, a filter picture box and
' a set of public and private state fields. Its constructor builds the controls, makes the form an
' MDI child of the My.Forms MainMdi default instance and shows the mainform default instance.
' Dispose releases the designer's component container before the base cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class ledgerform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class bind to these labels through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents lblGstin As System.Windows.Forms.Label
    Friend WithEvents LblOutstandingCmd As System.Windows.Forms.Label
    Friend WithEvents LblLedgerCmd As System.Windows.Forms.Label
    Friend WithEvents LblGroupCmd As System.Windows.Forms.Label
    Friend WithEvents LblHistoryCmd As System.Windows.Forms.Label
    Friend WithEvents LblFindCmd As System.Windows.Forms.Label
    Friend WithEvents LblBalOnlyCmd As System.Windows.Forms.Label
    Friend WithEvents LblCityCmd As System.Windows.Forms.Label
    Friend WithEvents LblShowAllCmd As System.Windows.Forms.Label
    Friend WithEvents LblRefreshCmd As System.Windows.Forms.Label
    Friend WithEvents LblModifyCmd As System.Windows.Forms.Label
    Friend WithEvents LblNewCmd As System.Windows.Forms.Label
    Friend WithEvents LblClose As System.Windows.Forms.Label
    Friend WithEvents PbFilter As PictureBox

    ''' <summary>
    ''' These public fields can be set by other code on the instance before or after it is shown.
    ''' </summary>
    Public meLoadAs As String
    Public meCallTo As Form
    Public meFocusTo As Object
    Public meLoadFrom As String
    Public meLoadFromForm As Form
    Public meTransOtherAddLess As Integer

    Public myStudentLoad As String
    Public LedgerCode_DontShow As String
    ''' <summary>
    ''' Private fields without initializers start as Nothing for Strings and 0 for Doubles.
    ''' </summary>
    Dim MyledgerName As String
    Dim MyledgerCity As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    Dim MyMr As String
    Dim MyArea As String
    Dim MyRout As String
    Dim MyTransport As String
    Dim MyLedgerType As String
    Dim MyRate As String
    Dim MyCondition As String
    Dim MyFormat As String
    Dim MyFormatName As String
    Dim MyNote As String
    Dim MyDueDays As Double
    Dim MyInterest As Double
    Dim MyCreditAmount As Double
    Dim MyCreditBill As Double
    Dim MyCreditDays As Double
    Dim MyBillDis1 As Double
    Dim MyBillDis2 As Double
    Dim MyItemDis1 As Double
    Dim MyItemDis2 As Double
    Dim myLedgerBalance As Double
    Dim myLedgerBalType As String
    Dim myLedgerChqSer As String
    Dim myLedgerBalncingMethod As String

    Public myOSdt As DataTable

    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    Public myReal As String

    Dim F7Pressed As Boolean = False
    Dim KeySave As Integer
    Dim keyState As Integer

    Dim myDt As DataTable
    Dim myHides As String
    Private SQL As String = String.Empty
    ''' <summary>
    ''' The initial value lists check descending first, then lname and city.
    ''' </summary>
    Private sqlOrder As String = "check desc, lname, city"

    ''' <summary>
    ''' Field initializers run before the constructor body, so this grid and panel exist before
    ''' InitializeComponent runs.
    ''' </summary>
    Dim eDGV As New DataGridView
    Dim ePanel As New Panel

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' WinForms throws ArgumentException here unless the target form has IsMdiContainer set.
        MdiParent = My.Forms.MainMdi
        ' This runs on every construction, creating the default instance if needed.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only explicit disposal (Disposing True) releases the container, which stays Nothing if
        ' no components were added.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base cleanup runs whether or not the container was disposed.
        MyBase.Dispose(Disposing)
    End Sub
End Class
