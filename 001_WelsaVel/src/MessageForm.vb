''' <summary>
''' A short notice ("Sorry ! / &lt;search text&gt; / Not found" and the like). The caller sets meLoadFrom,
''' meFocusTo and the three lines, then Show. Any key closes it and gives the focus back to
''' meFocusTo, as StopForm does.
''' </summary>
Public Class MessageForm
    Public msg1 As String = String.Empty
    Public msg2 As String = String.Empty
    Public msg3 As String = String.Empty
    Public meLoadFrom As Form
    Public meFocusTo As Object

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub MessageForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        lblMsg1.Text = msg1
        lblMsg2.Text = msg2
        lblMsg3.Text = msg3
        Me.Focus()
    End Sub

    Private Sub MessageForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        e.Handled = True
        Me.Close()
        If meLoadFrom IsNot Nothing Then
            meLoadFrom.Enabled = True
        End If
        If meFocusTo IsNot Nothing Then
            ' meFocusTo is late-bound (a grid, a text box or the sender of a key event).
            meFocusTo.focus()
        End If
    End Sub
End Class
