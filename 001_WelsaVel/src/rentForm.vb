' Holds the designer side of a rental entry form: component disposal, two controls, and many
' fields for entry, party, item, rate and colour data that other code sets and reads. The
' constructor builds the controls, makes the form a child of MainMdi, and shows mainform, so
' creating the form has these effects at once.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MaterialSkin
Imports MaterialSkin.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rentForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose and only if the designer created
            ' the container; a finalizer call skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach this button's events.
    ''' </summary>
    Friend WithEvents btnCancelNo As Button
    Friend WithEvents Label43 As Label

#Region "Declaration"
    '____________Color Declaration
    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    Dim myEntryby As String
    Dim myEntryDate As String
    Public meLoadAs As String
    Public meLoadFrom As String
    Public myEntryNo As String
    Public myEntryNoOld As String
    Public myVoucherNo As Double
    Public myPartyCode As String
    Public myPartyName As String
    Public myPartyCity As String
    Public myMrCode As String
    Public myMrName As String
    ''' <summary>
    ''' Starts as an empty string, while the other string fields without initialisers start as
    ''' Nothing.
    ''' </summary>
    Dim meModifyAs As String = String.Empty
    Dim myTasks As String
    Public meCanceled As Boolean
    Public myMdisType As String
    Public myDisType1 As String
    Public myDistype2 As String
    Public myCustCode As String
    Dim myRoundOff As Double
    Dim myBookTime As String = String.Empty
    Dim bk As Integer
    Dim isu As Integer
    Dim rec As Integer
    Dim mes As String
    Public myItemMaxQty As Double
    Public myItemRateA As Double
    Public myItemRateB As Double
    Public myItemRateC As Double
    Public myItemRateD As Double
    Public myItemRateE As Double
    Public myItemRateF As Double
    Public myItemRateG As Double
    Public myItemRateH As Double
    Public myItemRateI As Double
    Public myItemPrate As Double
    Public myItemLPRate As Double
    Public MyItemCode As Double
    Public MyItemSrate As Double
    Public MyItemTaxT As Double
    Public MyItemTaxP As Double
    Public MyItemTaxIE As Double
    Public MyItemDisc1 As Double
    Public MyItemDisc2 As Double
    Public myItemName As String
    Public MyItemGroup As String
    Public MyItemCat As String
    Public myItemBatch As String
    ''' <summary>
    ''' Until set, Date fields hold Date.MinValue, not Nothing.
    ''' </summary>
    Public myItemExp As Date
    Public myItemMfg As Date
    Public myItemMin As Double
    Public myItemMax As Double
    Public MyBatch As String
    Public MyItemBoxNo As String
    Public myItemConv As Integer
    Public myOptiSph As String
    Public myOptiCyl As String
    Public myOptiAxis As String
    Public myOptiAdd As String
    Public myItemImage As String
    ''' <summary>
    ''' Each form instance gets its own item object, created before the constructor body runs.
    ''' </summary>
    Dim MyItem As New item_module.ItemClass()
    Dim chkIssue As String
    Dim chkRec As String
    Dim mySt As String = String.Empty
    Dim subTotal As Double = 0
    Dim payEdit As Boolean = False

    Public Sub New()
        InitializeComponent()

        ' This must follow InitializeComponent, and WinForms throws if the form assigned as parent
        ' is not an MDI container.
        Me.MdiParent = MainMdi
        ' Every new instance shows mainform as a side effect.
        mainform.Show()
    End Sub
#End Region

End Class
