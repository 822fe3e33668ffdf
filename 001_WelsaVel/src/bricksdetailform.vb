' Declares the controls, the public fields other code can read or set, and the private working
' state for a form, as one part of a partial class whose other parts use them. The constructor
' builds the controls, makes the form a child of the MainMdi window, and shows the default
' mainform instance. Dispose releases the designer's component container before handing off to the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class bricksdetailform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handler methods in the class bind to these controls through Handles clauses.
    ''' </summary>
    Public WithEvents txtItemName As System.Windows.Forms.TextBox
    Public WithEvents txtEntryNo As System.Windows.Forms.TextBox
    Public WithEvents btnOutUpdate As System.Windows.Forms.Button
    Public WithEvents txtOutX4 As System.Windows.Forms.TextBox
    Public WithEvents txtOutX3 As System.Windows.Forms.TextBox
    Public WithEvents txtOutX2 As System.Windows.Forms.TextBox
    Public WithEvents txtOutX1 As System.Windows.Forms.TextBox

    Friend WithEvents DGV_OUT As System.Windows.Forms.DataGridView
    Friend WithEvents DGV1 As System.Windows.Forms.DataGridView
    Friend WithEvents DGV2 As System.Windows.Forms.DataGridView
    Friend WithEvents txtDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents btnFilling As System.Windows.Forms.Button
    Friend WithEvents btnOut As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel

    Public meLoadAs As String
    Public myVoucherNo As Double
    ''' <summary>
    ''' A class-level Dim is Private, so this state is reachable only inside this class.
    ''' </summary>
    Dim editmode As Boolean
    Dim bricksfromchimni As Double
    Dim cashsale As Double
    Dim totalsale As Double
    Dim itemsale As Double
    Dim creditsale As Double
    Dim bricksfromchatta As Double
    Dim brickspcs As Double
    Public myItemCode As Double
    Public MyItem As New item_module.ItemClass
    Dim oldEntryBy As String
    Dim oldEntryDate As String
    ''' <summary>
    ''' In this form of Dim both names get the DataTable type, not only dtD.
    ''' </summary>
    Dim dtB, dtD As DataTable
    Dim meModifyHeader As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the controls already exist when the form joins
        ' the MDI parent.
        MdiParent = My.Forms.MainMdi
        ' My.Forms creates the default mainform instance if none exists yet.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose; components stays Nothing if the
        ' designer never created it.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class
