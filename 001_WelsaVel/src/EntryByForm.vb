''' <summary>
''' A short-lived MDI child that titles itself from the calling form's name and closes on a key
''' press or on the timer's 27th tick. Both paths re-enable meLoadFrom, focus meFocusTo and close
''' WaitShadow, so the caller must set both fields before showing it.
''' </summary>
Public Class EntryByForm
    Public meLoadFrom As Form
    ''' <summary>
    ''' Declared without a type, so the focus call is late-bound.
    ''' </summary>
    Public meFocusTo
    Dim tik As Integer = 0

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub EntryByForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        meLoadFrom.Enabled = True
        meFocusTo.focus()
        Me.Close()
        WaitShadow.Close()
    End Sub
    Private Sub EntryByForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Other caller names leave Label1's designer text.
        If meLoadFrom.Name = "itemform" Then
            Label1.Text = "ITEM DETAIL"
        ElseIf meLoadFrom.Name = "ledgerform" Then
            Label1.Text = "LEDGER DETAIL"
        End If

        Me.Width = 630
        Me.Height = 190
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If tik > 25 Then
            meLoadFrom.Enabled = True
            meFocusTo.focus()
            Me.Close()
            WaitShadow.Close()
            Exit Sub
        End If
        ' Counts 0 to 26.
        tik += 1
    End Sub
End Class
