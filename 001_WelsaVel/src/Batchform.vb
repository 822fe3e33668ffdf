' Holds the designer-side half of a Windows Forms form. It declares three DataGridView grids,
' their text columns and a set of command labels. It also holds public fields that a caller can
' set before showing the form, and private fields for colours, paging counters, totals and working
' tables. The constructor builds the controls, makes the form a child of the main MDI container
' and shows a second form. Dispose releases the designer's component container and then lets the
' base form clean up.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Deployment.Internal.CodeSigning
Imports System.Drawing.Printing
Imports WelsaVel.batchModule
Imports WelsaVel.item_module

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Batchform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The grids, columns and labels are declared WithEvents so that methods of this class can
    ''' attach to their events with Handles clauses.
    ''' </summary>
    Friend WithEvents DGV_PURCHASE As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_SALE As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_LASTPURCH As System.Windows.Forms.DataGridView
    Friend WithEvents colHed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colColon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotHed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotColon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LblLedgerCmd As System.Windows.Forms.Label
    Friend WithEvents LblBalOnlyCmd As System.Windows.Forms.Label
    Friend WithEvents LblHsnCmd As System.Windows.Forms.Label
    Friend WithEvents LblRefreshCmd As System.Windows.Forms.Label
    Friend WithEvents LblModifyCmd As System.Windows.Forms.Label
    Friend WithEvents LblNewCmd As System.Windows.Forms.Label
    Friend WithEvents SuppName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SuppDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SuppQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SuppRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SuppCost As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' MyBatch, MyItem and the New DataTable fields are created along with each form instance, so
    ''' no two forms share these objects.
    ''' </summary>
    Public MyBatch As New BatchClass
    Public MyItem As New item_module.ItemClass
    Public myItemCode As Double
    Public myItemCodeList As String
    Public myItemBarCode As String
    Public myItemCodeName As String
    Public myItemName As String


    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Public keypre As Short
    Public meLoadAs As String
    Public meLoadFrom As String
    Public myLoadRate As String
    Public meCallFromForm As Form, meFocusTo As Object
    Public meSeleMode As String
    Public myCategCode As String
    Public myCategName As String
    Public myStore As String
    Public myStoreName As String
    ''' <summary>
    ''' meBalanceOnly starts as String.Empty, so it is never Nothing unless a caller assigns
    ''' Nothing.
    ''' </summary>
    Public meBalanceOnly As String = String.Empty
    Public myItemSecondryDetail As String
    Private mySerchFldName As String
    Private myDt As DataTable
    Private OrderBy As String
    Private keyDelete As Integer = 0
    Private loadStatus As Boolean
    Public myBAtchDt As New DataTable
    Dim filt As String
    Dim order As String
    Dim ratename As String = "ratea"
    ''' <summary>
    ''' mybg is not declared WithEvents, so its handlers can only be attached with AddHandler.
    ''' </summary>
    Dim mybg As New BackgroundWorker
    Dim DGVKeyCode As Integer
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Double
    Dim totCash, totCr, subCash, subCr, repTotal, totRecord As Double
    Dim mePrint As String
    Dim repDt As New DataTable
    Dim mySuppDt As New DataTable

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before MdiParent is set.
    ''' My.Forms.mainform.Show creates the default instance of that form if none exists and then
    ''' displays it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    ''' <summary>
    ''' components is disposed only on an explicit Dispose (Disposing True) and only when the
    ''' container was created. MyBase.Dispose then frees the form's own controls and handles.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
