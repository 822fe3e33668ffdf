' Designer-side partial of an MDI child form with WithEvents labels, a rate textbox and public
' fields a caller can set. The constructor builds the controls, makes MainMdi the MDI parent and
' shows mainform.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TransactionSummeryForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label52 As Label
    Friend WithEvents lblTaxVdis2 As Label
    Friend WithEvents lblTaxVdis1 As Label
    Friend WithEvents lblCompVdis2 As Label
    Friend WithEvents lblCompVdis1 As Label
    Friend WithEvents lblItemVdis2 As Label
    Friend WithEvents lblItemVdis1 As Label
    Friend WithEvents lblRate As Label
    Friend WithEvents txtRate As TextBox
    Friend WithEvents lblItemQtyConv As Label
    Friend WithEvents lblCompQtyConv As Label
    Friend WithEvents lblTaxQtyConv As Label

    Public meLoadAs As String
    Public meLoadFrom As Form
    Public myMdistype As String
    Public meAsGST As String
    Public meAsGSTtype As String
    Dim compDt As DataTable

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the form opens inside MainMdi instead of as its
        ' own top-level window.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, base cleanup still runs if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
