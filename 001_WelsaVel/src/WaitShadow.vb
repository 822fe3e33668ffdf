''' <summary>
''' A disabled drop-shadow form that loads collapsed off-screen. ShadoAlign shows the given form,
''' then matches its size and sits 15 pixels to the right of and below it.
''' </summary>
Public Class WaitShadow

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Public Sub ShadoAlign(ByRef callForm As Form)
        callForm.Show()
        callForm.Activate()
        Me.Left = callForm.Left + 15
        Me.Top = callForm.Top + 15
        Me.Width = callForm.Width
        Me.Height = callForm.Height
        Me.Enabled = False
    End Sub

    Private Sub WaitShadow_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Width = 0
        Me.Height = 0
        Me.Left = -500
        Me.Top = -500
    End Sub
End Class
