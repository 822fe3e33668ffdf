''' <summary>
''' Copies a form's size onto this disabled form, placed 15 pixels down-right of it or exactly over
''' a parent, and parks it off-screen until aligned.
''' </summary>
Public Class ShadowForm
    Public intval As Int32
    Public intval2 As Int32
    Public cirOrec As Int32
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
    ''' Here callForm is not read; only parent's bounds are copied.
    ''' </summary>
    Sub ShadoAlign(ByRef callForm As Form, parent As Form)
        Me.Left = parent.Left
        Me.Top = parent.Top
        Me.Width = parent.Width
        Me.Height = parent.Height
        Me.Enabled = False

    End Sub
    ''' <summary>
    ''' Zero size at -5000 keeps the form out of view before any alignment.
    ''' </summary>
    Private Sub ShadowForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 0
        Me.Height = 0
        Me.Left = -5000
        Me.Top = -5000
        Me.Enabled = False
    End Sub
 
End Class
