' Declares the text boxes of a ledger entry form and the objects it keeps, and builds the form as
' an MDI child. The constructor runs InitializeComponent first, so the controls exist before the
' form is attached to MainMdi and mainform is shown. Dispose releases the designer component list
' before the base form disposes itself.
Imports System.Data.OleDb

Imports System.Management

Imports System.Speech
Imports System.Drawing.Imaging

Imports System.ComponentModel

Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public WithEvents txtLcode As System.Windows.Forms.TextBox
    Public WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Public WithEvents txtLName As System.Windows.Forms.TextBox
    Public WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Public WithEvents txtCity As System.Windows.Forms.TextBox
    Public WithEvents txtPhOff1 As System.Windows.Forms.TextBox
    Public WithEvents txtPhOff2 As System.Windows.Forms.TextBox
    Public WithEvents txtPhMo As System.Windows.Forms.TextBox
    Public WithEvents TxtPhWhatsApp As System.Windows.Forms.TextBox
    Public WithEvents txtOpening As System.Windows.Forms.TextBox
    Public WithEvents txtOpType As System.Windows.Forms.TextBox
    Public WithEvents txtAcGroup As System.Windows.Forms.TextBox
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents txtConName As System.Windows.Forms.TextBox
    Public WithEvents txtDesig As System.Windows.Forms.TextBox
    Public WithEvents txtVatHead As System.Windows.Forms.TextBox
    Public WithEvents txtVatNo As System.Windows.Forms.TextBox
    Public WithEvents txtLstHed As System.Windows.Forms.TextBox
    Public WithEvents txtLstNo As System.Windows.Forms.TextBox
    Public WithEvents txtRegHed As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Both objects are created as fields, so each form instance holds its own log book and list
    ''' control.
    ''' </summary>
    Private MyUserLogBook As New PowerModule.UserLogBook
    Private ListControl As New AutoCompUC

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        ' Runs on every construction of this form, so mainform is shown again each time one is
        ' created.
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The check skips components when it is Nothing, and when Disposing is False, as on a
        ' finalizer call.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(Disposing)
    End Sub
End Class
