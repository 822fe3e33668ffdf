Imports System.Data.SqlClient
Imports WelsaVel.EInvoiceApi
Imports WelsaVel.ServiceLedgerCreate

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ZoomImageToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' These fields are Public so code outside the form can read and write them. String fields not
    ''' given a value here start as Nothing.
    ''' </summary>
    Public meLoadAs, meLoadFrom As String
    Public myLedgerCode, myLedgerOrdno, myLedgerName, meNewModify As String
    Public myVoucher As Double
    ''' <summary>
    ''' Class-level Dim fields are Private, so only this class can change them.
    ''' </summary>
    Dim oldEntryBy As String
    Dim oldEntryDate As String
    Dim createEMI_pendings As Boolean = False
    Public MyImagePath As String
    Public MyImageName As String
    ''' <summary>
    ''' This starts as the lowercase text "add" rather than Nothing.
    ''' </summary>
    Public myImageAddUpdate As String = "add"
    ''' <summary>
    ''' This starts at 0 until assigned.
    ''' </summary>
    Public myImageSno As Integer

    ''' <summary>
    ''' InitializeComponent runs first so every control field is assigned before any other setup.
    ''' Assigning MdiParent to a form that is not an MDI container throws ArgumentException.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MdiParent = MainMdi
        ' This runs every time the form is constructed, even if the form is never shown, so just
        ' creating a LoanCreateForm brings up the main menu form.
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form still releases its window handle and
        ' resources even if disposing the components throws.
        Try
            ' components stays Nothing when the designer added no container-managed parts. When
            ' disposing is False the call comes from the finalizer, and managed objects must not
            ' be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
