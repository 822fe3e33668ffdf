Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GSTdetailsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's disposal run even if releasing the component list
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, not from the finalizer,
            ' where the managed objects they hold may already have been collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtCgst As TextBox
    Friend WithEvents txtSgst As TextBox
    Friend WithEvents txtPartyAmount As TextBox
    Friend WithEvents txtInvDate As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtInvNo As TextBox
    Friend WithEvents Label2 As Label

    Public myPartyCodeFromVoucher As String
    Public myPartyCode As String
    Public myPartyName As String
    Public myHsnCode As String
    Public myHsnId As Double
    Public myHsnGst As Double

    Dim mySrno As Int32
    Dim modifyHeader As Boolean = False
    ''' <summary>
    ''' MainMdi must be an MDI container, or setting MdiParent throws. InitializeComponent runs
    ''' first so the controls exist before the form is parented.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

End Class
