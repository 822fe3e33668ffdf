' Partial Windows Forms class holding control references, public fields a caller can set before
' showing the form, and private paging counters. The constructor builds the designer controls,
' makes the form an MDI child of MainMdi, then shows mainform. Dispose releases the designer's
' component container before base disposal.
Imports System.Data.OleDb
Imports WelsaVel.item_module
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ShoeDistributorStockMatrixForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblPer As Label
    Friend WithEvents lblCur As Label
    Friend WithEvents lblTot As Label
    Friend WithEvents ProgressBar As ProgressBar
    Friend WithEvents CheckBox1 As CheckBox

    Public meLoadFrom As Form
    Public meLoadAs As String
    Public meFocusTo As Object

    Public myLoadList As String
    Public myPartyCode As String
    Public GroupCodeList As String
    Public myIndexOn As String

    Public myItemCode As Double
    Public myItemGroup As String
    Public myItemCat As String
    Public myItemName As String

    Private myItemNameAsPerRemark As String

    Public myItemRate As String
    Public myItemMaxQty As Double
    Public myItemConv As Double
    Public myItemRateName As String
    Public myEye As String

    ''' <summary>
    ''' Both collections are created with the form, so they start empty rather than Nothing.
    ''' </summary>
    Private myDt As New DataTable
    Private myShoeMatrixClassList As New List(Of ShoeStockMatrixClass)

    Public myVoucher As Double

    Private oldB As Color
    Private oldF As Color
    Private oldvB As Color
    Private oldvF As Color
    Private rowPerPage As Integer
    Private colPerPage As Integer

    'variabe created to handle paging
    Private curPage As Integer
    ''' <summary>
    ''' Paging counters start at 0, the Integer default, until code assigns them.
    ''' </summary>
    Private curHoriPage As Integer
    Private curVertPage As Integer
    Private curRow As Integer
    Private curCol As Integer
    Private totalRow As Integer
    Private totalCol As Integer
    Private repDr As DataRow

    Private vertPage As Integer
    Private horPage As Integer


    Public myStore As String
    Public myStoreName As String
    Public myReportStyle As String
    Public horizS As Double
    Public horizE As Double
    Public vertS As Double
    Public vertE As Double
    Public axis As Double
    Public addS As Double
    Public addE As Double


    Private ExcelFilename As String

    Dim cl As Integer = 0
    Dim defCol As Integer = 3
    Private sheets As String
    ''' <summary>
    ''' The connection is created with no connection string and unopened; one must be assigned
    ''' before Open.
    ''' </summary>
    Public exCon As New OleDbConnection

    ''' <summary>
    ''' InitializeComponent must run first so controls exist before the form is attached to its MDI
    ''' parent.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on explicit disposal, and only if the designer created
            ' a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
