' Declares part of a Windows Forms window that opens as an MDI child of My.Forms.MainMdi. It holds
' designer-created controls and public fields for other code to read or set. The constructor
' builds the controls, attaches the form to its MDI parent and shows mainform, while Dispose
' releases the component container before base cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class bricksModifyForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes base disposal run even if releasing the components throws.
        Try
            ' Components are released only on an explicit dispose, and are skipped when no
            ' container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents lblKhanjar As System.Windows.Forms.Label
    Friend WithEvents lblBkOut As System.Windows.Forms.Label
    Friend WithEvents lblBkFill As System.Windows.Forms.Label
    Friend WithEvents lblFillPcs2 As System.Windows.Forms.Label
    Friend WithEvents lblFillPcs1 As System.Windows.Forms.Label
    Friend WithEvents pbExcel As System.Windows.Forms.PictureBox

    Public meLoadAs As String
    Public meFocusTo As Object
    Public modDateFrom As Date
    Public modDateTo As Date
    Public meChallan As Boolean
    Public mySeries As String

    Public mySearchVariable As String
    Public myPartyCodeList As String
    Public myCityCodeList As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myMrCodeList As String

    Public filtNoFromTo As String

    Private ExcelFileName As String

    Private myColor As ColorMenuModule.Colors
    Private myDt As System.Data.DataTable
    Private dateValidated As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent so the built controls open inside MainMdi's client
        ' area.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

End Class
