' Declares the fields and construction for a Windows Forms window: the command labels and tooltip,
' colour settings, and the public fields other code sets before using the form. The constructor
' builds the controls, makes the form a child of MainMdi, and calls mainform.Show(). Dispose frees
' the designer's component container and then hands off to the base form.
Imports Newtonsoft.Json.Linq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class itemform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As ToolTip
    ''' <summary>
    ''' WithEvents lets handlers in this class attach to these labels' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents LblBalOnlyCmd As Label
    Friend WithEvents LblGroupCmd As Label
    Friend WithEvents LblFilterCmd As Label
    Friend WithEvents LblHsnCmd As Label
    Friend WithEvents LblRefreshCmd As Label
    Friend WithEvents LblModifyCmd As Label
    Friend WithEvents LblNewCmd As Label
    Friend WithEvents LblClose As Label

    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    ''' <summary>
    ''' Public fields can be read and written by any code holding the form, while Dim fields at
    ''' class level are private to it.
    ''' </summary>
    Public keypre As Short
    Public meLoadAs As String
    Public myLoadRate As String
    Dim myRateName As String = String.Empty
    Public meSeleMode As String
    Public meCallFrom As String
    Public meCallFromForm As System.Windows.Forms.Form
    Public meFocusTo As Object
    Public myStore As String
    Public myStoreName As String
    Public meBalanceOnly As String
    Public transactionGST As String
    Public myDressCode As String
    Public myCategCode As String
    Public myCategName As String
    Public ProductCodeList As String
    Public GroupCodeList As String
    Public mySaltCodeList As String
    Public mySaltName As String
    Public myCategCodeList As String
    Public PurchaseOrderBase As String
    Public PurchaseOrderBase_PendingPO As String
    Public PurchaseOrderBase_PendingSO As String
    Public myHsnCodeList As String


    Dim SeleChange As Boolean = False
    Dim fldName As String = String.Empty
    Dim KeySave As Integer
    Dim KeyVat As Integer
    Dim KeyGST As Integer
    Dim keyTAX As Integer
    Dim keyRATE As Integer


    Public directSearchResult As Boolean = False

    Dim filt As String = String.Empty
    Dim ord As String = String.Empty
    Dim oldIndex As String
    Dim storeQ As String = String.Empty
    ''' <summary>
    ''' Each instance of the form gets its own ItemClass object, created with the form.
    ''' </summary>
    Dim MyItem As New item_module.ItemClass

    Public Sub New()

        InitializeComponent()
        ' Setting MdiParent before the form is shown makes it open as an MDI child of MainMdi.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' components stays Nothing when no container-owned components were added, so the check
        ' avoids a null call; it runs only for explicit disposal, not finalization.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
