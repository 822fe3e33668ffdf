' Designer part of a Windows Forms form that frees its component container on disposal, holds
' public fields for callers to set, and on construction builds its controls, becomes an MDI child
' of MainMdi and shows mainform.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WaterWorksCustomerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtBillGenerate As TextBox
    Friend WithEvents Label20 As Label

    Public meLoadAs, meLoadFrom As String
    Public myLedgerCode, myMrCode As String
    Public myDt As DataTable
    Public cid As Double

    Private meAddNew As String = String.Empty
    Public meLoadDataOfcNo As String

    Public meMultiEditing As Boolean = False

    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

End Class
