' Makes this form a child window inside the application's MDI container and frees its designer
' components when the form is disposed.
Imports System.ComponentModel
Imports System.Net.NetworkInformation
Imports System.Threading
Imports MaterialSkin
Imports Microsoft.AspNetCore.SignalR.Client

Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    Private MainPageLoad As Boolean = False
    Public Buttons As New ButtonsUserControl
    Dim MyEWB_EINV_Balance As String = String.Empty
    Dim WhatsApp_Balance As String = String.Empty
    Dim filenm As String = String.Empty, filename As String = String.Empty, importFileName As String = String.Empty

    'Required by the Windows Form Designer

    Public WithEvents ImageList1 As ImageList
    Public WithEvents Timer1 As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' My.Forms.MainMdi is the project's default instance of the container form, so the parent
        ' is created on first access if it does not exist yet.
        MdiParent = My.Forms.MainMdi
        My.Forms.MainMdi.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' components stays Nothing when the designer created none, and it is only disposed on an
        ' explicit Dispose call, not during finalization.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are always released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
