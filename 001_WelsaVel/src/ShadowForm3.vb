' Sizes this disabled form like a caller, offset 15 pixels, and on load applies bounds held in its
' public fields.
Imports System.Windows
Public Class ShadowForm3
    Public myWidth As Double = 0
    Public myHeight As Double = 0
    Public myLeft As Double = 0
    Public myTop As Double = 0
    Sub New()

        InitializeComponent()

        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Sub ShadoAlign(ByRef callForm As Form)
        callForm.Show()
        callForm.Activate()
        Me.Left = callForm.Left + 15
        Me.Top = callForm.Top + 15
        Me.Width = callForm.Width
        Me.Height = callForm.Height
        Me.Enabled = False

    End Sub
    ''' <summary>
    ''' Load runs before first display, so set these fields before Show; left at 0 they request zero
    ''' size at the origin.
    ''' </summary>
    Private Sub ShadowForm3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = myWidth
        Me.Height = myHeight
        Me.Left = myLeft
        Me.Top = myTop
    End Sub

End Class
