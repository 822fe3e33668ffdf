' Defines the state and setup of a Windows Forms form that runs as an MDI child. Most fields are
' public, so other code can hand the form entry numbers, party and tailor codes, item prices,
' rates, taxes, discounts, batch and date details, and optical values. The constructor builds the
' controls, attaches the form to MainMdi, and shows mainform. Dispose first releases the
' designer's component container and then always calls the base Form cleanup.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class StitchingForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, where disposing is True. The
            ' container stays Nothing if the designer added no components, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panelFooter As Panel

    Private colorMybaseBack As System.Drawing.Color
    Private colorMybaseLabelFore As System.Drawing.Color
    Private colorMybaseTextFore As System.Drawing.Color
    Private colorMybaseSelectedBack As System.Drawing.Color
    Private colorMybaseSelectedFore As System.Drawing.Color
    Private ColorMybaseSelectedForeDGV As System.Drawing.Color

    Private myEntryby As String
    Private myEntryDate As String
    Private myCategcode As String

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
    ''' These start as String.Empty, while the other String fields start as Nothing, so they read as
    ''' empty text before any assignment.
    ''' </summary>
    Private meModifyAs As String = String.Empty
    Private myTasks As String

    Public meCanceled As Boolean
    Public myMdisType As String
    Public myDisType1 As String
    Public myDistype2 As String
    Public myCustCode As String
    Private myRoundOff As Double
    Private myBookTime As String = String.Empty

    ''' <summary>
    ''' All three counters start at 0, the Integer default.
    ''' </summary>
    Private bk As Integer, isu As Integer, rec As Integer
    Private mes As String
    Public MyTailorCode As String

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
    ''' The field initializer runs before the constructor body, so each form instance gets its own
    ''' ItemClass object.
    ''' </summary>
    Dim MyItem As New item_module.ItemClass
    Public tailorCodeList As String
    Dim mySt As String = String.Empty
    Dim subTotal As Double = 0
    Dim payEdit As Boolean = False
    Public Sub New()
        InitializeComponent()
        ' Assigning MdiParent throws ArgumentException unless MainMdi is an MDI container form.
        Me.MdiParent = MainMdi
        ' mainform is shown each time a StitchingForm is constructed.
        mainform.Show()
    End Sub
End Class
