' Declares the controls and outside-visible fields of a form built around paired address and name
' text boxes (plain, H-prefixed and Pre-prefixed), a DataGridView, and save and print panels.
' Disposal releases the designer component container and then the base form. The constructor
' builds the controls first, then attaches the form to MainMdi as its MDI parent and shows
' mainform.
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports WelsaVel.Stock_Function
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PersonalDirectoryCreateForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base disposal run even if disposing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True) and only if the
            ' container was created; finalizer calls skip managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposes its own resources here, on every path through this method.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events.
    ''' </summary>
    Friend WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents panelPrint As System.Windows.Forms.Panel
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnSaveNo As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents panelSave As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtQuery1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtHCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtHState As System.Windows.Forms.TextBox
    Friend WithEvents txtHCity As System.Windows.Forms.TextBox
    Friend WithEvents txtHAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHFname As System.Windows.Forms.TextBox
    Friend WithEvents txtHCname As System.Windows.Forms.TextBox
    Friend WithEvents panelGrid As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents txtHPost As System.Windows.Forms.TextBox
    Friend WithEvents txtPost As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSO As System.Windows.Forms.TextBox
    Friend WithEvents txtPreHCname As System.Windows.Forms.TextBox
    Friend WithEvents txtPreFname As System.Windows.Forms.TextBox
    Friend WithEvents txtPreHFname As System.Windows.Forms.TextBox
    Friend WithEvents txtPreCname As System.Windows.Forms.TextBox
    Friend WithEvents txtHTehsil As System.Windows.Forms.TextBox
    Friend WithEvents txtTehsil As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label

    Public meLoadAs As String
    Public meLoadFrom As String

    Public myLedgerCode As String
    Public myMrCode As String

    ''' <summary>
    ''' Public and Nothing until assigned, so any code reading it must allow for a missing row.
    ''' </summary>
    Public myDr As DataRow
    Dim cid As Double
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so comparisons need no null check; cid above
    ''' starts at 0.
    ''' </summary>
    Dim meAddNew As String = String.Empty

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before the form is attached to its
    ''' MDI parent.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Me.MdiParent = MainMdi
        ' This shows mainform, not the new form; the new form still has to be shown separately.
        mainform.Show()


    End Sub



End Class
