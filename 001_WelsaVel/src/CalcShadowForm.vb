''' <summary>
''' An MDI child that copies another form's size and sits offset behind it, disabled; it starts
''' zero-sized at the mainwidth/mainheight centre until ShadoAlign places it.
''' </summary>
Public Class CalcShadowForm
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Public Sub ShadoAlign(ByRef callForm As Form)
        callForm.Show()
        callForm.Activate()


        ' Offset is 15 pixels right and down, so a callForm at 100,80 puts this form at 115,95.
        Me.Left = callForm.Left + 15
        Me.Top = callForm.Top + 15
        Me.Width = callForm.Width
        Me.Height = callForm.Height
        Me.Enabled = False

    End Sub

    Private Sub CalcShadowForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Width = 0
        Me.Height = 0
        Me.Left = CInt(mainwidth / 2)
        Me.Top = CInt(mainheight / 2)

    End Sub


End Class
