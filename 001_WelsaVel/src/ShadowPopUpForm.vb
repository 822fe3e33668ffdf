' A disabled form used as a drop shadow behind a popup. It loads off-screen at 100 by 100 pixels,
' and a ShadoAlign call then moves and sizes it.
Imports WavesControlsLib

Public Class ShadowPopUpForm
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        ' Makes the shadow a child of MainMdi.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Shows the caller first, then takes its size and sits 15 pixels below and right of it.
    ''' </summary>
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
    ''' Covers the parent form's bounds exactly.
    ''' </summary>
    Sub ShadoAlign(ByRef callForm As Form, ByVal parent As Form)

        Me.Left = parent.Left
        Me.Top = parent.Top
        Me.Size = parent.Size
        Me.Enabled = False
    End Sub
    ''' <summary>
    ''' Starting off-screen keeps it hidden until ShadoAlign places it.
    ''' </summary>
    Private Sub ShadowPopUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 100
        Me.Height = 100
        Me.Left = -100
        Me.Top = -100

    End Sub

End Class
