''' <summary>
''' Disabled form inside MainMdi that shadows another form's bounds, starting as a zero-size point
''' at the main area's centre.
''' </summary>
Public Class ReportShadowForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

    Public Sub ShadoAlign(ByRef callForm As Form)
        callForm.Show()
        callForm.Activate()

        ' Sits 15 pixels right of and below callForm, at the same size.
        Me.Left = callForm.Left + 15
        Me.Top = callForm.Top + 15
        Me.Width = callForm.Width
        Me.Height = callForm.Height
        Me.Enabled = False
    End Sub

    Private Sub ReportShadow_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Width = 0
        Me.Height = 0
        ' / yields a Double that is rounded on assignment, so a mainwidth of 1025 gives 512.
        Me.Left = Module1.mainwidth / 2

        Me.Top = Module1.mainheight / 2
    End Sub
End Class
