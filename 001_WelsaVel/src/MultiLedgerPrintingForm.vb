' Holds the controls and state of a Windows Forms window with a grid, a header panel of ledger
' details and totals labels, and a tab holding a chart. The constructor builds the controls
' through InitializeComponent, and Dispose releases the component container before the base form
' disposes itself.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MultiLedgerPrintingForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that methods can attach to these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents panelSearch As Panel
    Friend WithEvents DGV As DataGridView
    Friend WithEvents panelHeader As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tabParty As TabPage
    Friend WithEvents panelLedgerDetail As Panel
    Friend WithEvents lblArea As Label
    Friend WithEvents lblTin As Label
    Friend WithEvents lblPhone As Label
    Friend WithEvents lblCity As Label
    Friend WithEvents lblAddress As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents panelTranDetail As Panel
    Friend WithEvents Label21 As Label
    Friend WithEvents lblCount As Label
    Friend WithEvents lblBALANCE As Label
    Friend WithEvents lblCREDIT As Label
    Friend WithEvents lblDEBIT As Label
    Friend WithEvents lblOPEING As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents tabGraph As TabPage
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents panelShadow As Panel
    Friend WithEvents panelFooter As Panel

    ''' <summary>
    ''' These colors are kept at form level so any method of the class can read them, and nothing
    ''' here assigns them.
    ''' </summary>
    Dim colorMybaseBack, colorMybaseLabelFore, colorMybaseTextFore, _
    colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As System.Drawing.Color
    Public myRecord As String
    ''' <summary>
    ''' These are public, so code that holds a reference to the form can read or set these amounts
    ''' directly.
    ''' </summary>
    Public myOpening, myDebit, myCredit, myBalance As Double
    Public myOpType, myBalType As String
    Public myAreaCodeList, myCityCodeList, myAcGroupCodeList As String
    Dim dateValidated As Boolean
    Dim MyLedgerId As String
    Dim myDt As DataTable
    Dim fldName As String = String.Empty
    ''' <summary>
    ''' These counters start at zero by default until a method assigns them.
    ''' </summary>
    Dim rowPerPage, curPage, curRow As Integer
    Dim repDr As DataRow
    Dim carrDebit, carrCredit, carrBalance As Double

    ''' <summary>
    ''' InitializeComponent must run first, because any control field read before it would still be
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose runs even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, when disposing is True,
            ' and not on the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
