''' <summary>
''' Form that closes itself on any key press it receives; it also exposes two public fields, a form
''' and an object, for callers to set.
''' </summary>
Public Class ErrorInfoForm
    Public meLoadFrom As System.Windows.Forms.Form
    Public meFocusTo As Object

    Private Sub ErrorInfoForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Me.Close()
    End Sub

    Private Sub ErrorInfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
