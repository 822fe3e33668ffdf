' Matches a caller's size with this disabled form, offset 15 pixels right and down, after first
' loading at zero size.
Imports System.Windows
Public Class ShadowForm2
    Sub New()

        InitializeComponent()

        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Sub ShadoAlign(ByRef callForm As Form)
        ' The caller is shown and activated first, so it is visible and active before its bounds
        ' are copied.
        callForm.Show()
        callForm.Activate()
        Me.Left = callForm.Left + 15
        Me.Top = callForm.Top + 15
        Me.Width = callForm.Width
        Me.Height = callForm.Height
        Me.Enabled = False

    End Sub
    Private Sub ShadowForm2_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Width = 0
        Me.Height = 0
        Me.Left = mainwidth / 2
        Me.Top = mainheight / 2

    End Sub
End Class
