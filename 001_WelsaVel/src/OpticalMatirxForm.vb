' A Windows Forms form whose constructor builds its controls, makes the form an MDI child of
' MainMdi and shows mainform. Its public fields are plain state that any code holding the form can
' set or read. Its private fields and objects belong to the form instance. Dispose releases the
' designer component container before the base form cleans itself up.
Imports System.Data.OleDb
Imports WelsaVel.item_module
Imports WavesWhatsApp.Communication

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OpticalMatirxForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSphFrom As TextBox
    Friend WithEvents Label71 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label37 As Label

#Region "Variable"
    ''' <summary>
    ''' Public fields without an initializer start as Nothing or zero; myStore is the only one that
    ''' starts as an empty string.
    ''' </summary>
    Public meLoadFrom As Form
    Public meLoadAs As String
    Public meFocusTo As Object
    Public myPartyCode As String
    Public myDateFrom As Date
    Public myDateTo As Date
    Public myItemCode As Double
    Public myItemGroup As String
    Public myItemCat As String
    Public myItemName As String
    Public myItemRate As String
    Public myItemMaxQty As Double
    Public myItemConv As Double
    Public myItemRateName As String
    Public myEye As String
    Public myVoucher As Double
    Public myStore As String = String.Empty
    Public myStoreName As String
    Public myReportStyle As String
    Public horizS As Double
    Public horizE As Double
    Public vertS As Double
    Public vertE As Double
    Public axis As Double
    Public addS As Double
    Public addE As Double
    Dim myItemNameAsPerRemark As String
    ''' <summary>
    ''' These objects are created once for each form instance, so they are not Nothing after
    ''' construction unless something reassigns them.
    ''' </summary>
    Dim myDt As New DataTable
    Dim myColumns As Integer = 2
    Dim MyItem As New item_module.ItemClass
    Dim oldB As Color
    Dim oldF As Color
    Dim oldvB As Color
    Dim oldvF As Color
    Dim dtList As New DataTable
    Dim rowPerPage As Integer
    Dim colPerPage As Integer
    Dim curPage As Integer
    Dim curHoriPage As Integer
    Dim curVertPage As Integer
    Dim curRow As Integer
    Dim curCol As Integer
    Dim totalRow As Integer
    Dim totalCol As Integer
    Dim repDr As DataRow
    Dim vertPage As Integer
    Dim horPage As Integer
    Dim ExcelFilename As String
    Dim cl As Integer = 0
    Dim defCol As Integer = 3
    Dim sheets As String
    Dim exCon As New OleDbConnection
#End Region

#Region "Constructor"

        ''' <summary>
        ''' InitializeComponent runs first so the controls exist before anything else touches the
        ''' form; setting MdiParent throws ArgumentException if MainMdi is not an MDI container.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            MdiParent = MainMdi
            ' mainform.Show is called on every construction of this form, not just the first.
            mainform.Show()

        End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' components is disposed only on an explicit dispose (disposing True) and only if the
            ' container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
