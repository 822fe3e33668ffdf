' Holds the batch-add form's controls and working state: public fields for store, batch, item
' codes, dates, GST and rate percentages that other code can read or set. The constructor builds
' the designer controls, makes the form an MDI child of MainMdi and shows mainform. Dispose
' releases the designer components.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class batchaddform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents panelStock As System.Windows.Forms.Panel
    Friend WithEvents panelShadow As System.Windows.Forms.Panel

    Dim colorMybaseBack, colorMybaseLabelFore, colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore As Color

    Dim ColorMybaseSelectedForeDGV As Color
    Public meLoadAs As String
    Public meLoadFor As String
    Public meLoadFrom As String
    Public myTempId As Double
    Public myStore, myBatch, mySph, myCyl, myAxis, myAdd As String
    Public myItemCode As Double
    Public myGroupCode As String
    Public myItemCodeName, myItemName As String
    Public exp, mfd As Date
    Dim barcodeValid As Boolean
    Public MyOldBestBeforeType, MyOldBestBefore As String

    ''' <summary>
    ''' GST percentage starts at zero until it is assigned.
    ''' </summary>
    Public myGstPer As Double = 0.0
    Public myRateOnBases As String
    Public myAper, myBper, myCper, myDper, myEper, myFper, myGper, myHper, myIper As Double
    Public MyItem As New item_module.ItemClass

    Private objRate As TextBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' InitializeComponent runs first, so the controls exist before the form joins MainMdi.
        MdiParent = MainMdi
        mainform.Show()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit Dispose, not on the finalizer path, and only
        ' if the designer created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
