Imports System.Data.SqlClient
Imports WelsaVel.SubMenuForm

Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private fldName As String = String.Empty
    Private sql As String = String.Empty
    Private myTitle As String = String.Empty
    Private myLblTitle As String = String.Empty
    Private myLblComp As String = String.Empty
    Private Old_Opening As Double = 0
    Private Old_Opntype As String = String.Empty
    Private BAL As Double = 0
    Private ExcelFilename As String = String.Empty
    Private oldAreaName As String = String.Empty
    Public backdrop As New BackDropPanel

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on explicit disposal. On the finalizer path (Disposing
        ' False) they may already be collected, so they are left alone.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, after the components, so the form itself is released last.
        MyBase.Dispose(Disposing)
    End Sub

End Class
