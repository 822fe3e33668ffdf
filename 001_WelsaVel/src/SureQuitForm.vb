''' <summary>
''' Asks a restaurant user (user type "R", whose desk is PendingChallanBillForm) to confirm quitting.
''' Yes leaves the program the way that form's own exit does for such users (the last screen); No
''' (or Escape) gives the calling form back its keys, with focus on meFocusTo.
''' </summary>
Public Class SureQuitForm
    ''' <summary>The name of the calling form.</summary>
    Public meLoadAs As String = String.Empty
    Public meFocusTo As Object

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub SureQuitForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub

    Private Sub SureQuitForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnNo_Click(btnNo, EventArgs.Empty)
    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        Me.Close()
        WaitShadow.Close()
        loadframe()
        If meFocusTo IsNot Nothing Then
            Dim caller As Form = CType(meFocusTo, Control).FindForm()
            If caller IsNot Nothing Then caller.Enabled = True
            meFocusTo.Focus()
        End If
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        Me.Close()
        WaitShadow.Close()
        mainform.Enabled = False
        ShadowForm.Close()
        ShadowForm.Show()
        last.meLoadFrom = "last"
        ShadowForm.ShadoAlign(last)
    End Sub
End Class
