' Defines the designer-side half of a Windows Forms profit-and-loss screen: component disposal,
' the text boxes and buttons it exposes with events, and the fields that hold colours, ledger
' tables, opening balances and print paging counters. The constructor builds the controls, then
' makes the form an MDI child and shows another default form instance.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfitLossForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit dispose, not from the finalizer path, and
        ' only if the container was created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in every case, after the components are released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtValueOn As TextBox
    Friend WithEvents txtMonth As TextBox
    Friend WithEvents txtOpening As TextBox
    Friend WithEvents txtClosingStock As TextBox
    Friend WithEvents btnExcel As Button
    Friend WithEvents btnPrint As Button
    Friend WithEvents btnCancelPrint As Button
    Friend WithEvents btnView As Button

    Dim X As Short
    Public meLoadAs As String
    Public meLoadFrom As String
    Public myOrdno As String, myLedId As String
    Dim colorMybaseBack As Color, colorMybaseLabelFore As Color, colorMybaseTextFore As Color, colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color, ColorMybaseSelectedForeDGV As Color
    Dim npper As Double
    Dim expindirtype, expdirtype, incomedirtype As Object, incomeindirtype As String
    Dim drIDX As Object, crIDX As Short, Focus_DrCr As String, dateValiDated As Boolean
    Dim dgvObject As Object, ExcelFilename As String
    Dim myDateUpto As Date
    Dim myDtGroup As DataTable, myDtLedger As DataTable, myDTGlMonth As DataTable
    ''' <summary>
    ''' These start with defined values, so reads before any assignment still work.
    ''' </summary>
    Dim Old_Opening As Double = 0, Old_Opntype As String = String.Empty, BAL As Double = 0
    Public myOpening As Double, myOpType As String


#Region "Print Variable"
    Dim rowPerPage As Integer, curPage As Integer, curRow As Integer
    Dim repDr As DataRow, prnDt As DataTable
    Dim opDb As Double, opCr As Double, debit As Double, credit As Double, balDb As Double, balCr As Double
#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the controls already exist when the form is
        ' attached to its MDI parent.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

End Class
