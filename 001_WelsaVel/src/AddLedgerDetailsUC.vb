''' <summary>
''' When any of the three text boxes gains focus, its hint text is copied into a paired label; the
''' load and text-changed handlers do nothing.
''' </summary>
Public Class AddLedgerDetailsUC
    Private Sub AddLedgerDetailsUC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub MaterialTextBox1_TextChanged(sender As Object, e As EventArgs) Handles MaterialTextBox1.TextChanged

    End Sub

    Private Sub MaterialTextBox1_Enter(sender As Object, e As EventArgs) Handles MaterialTextBox1.Enter
        MaterialLabel1.Text = MaterialTextBox1.Hint

    End Sub

    ''' <summary>
    ''' Box 2 pairs with label 3 and box 3 with label 4, so label 2 is never written here.
    ''' </summary>
    Private Sub MaterialTextBox2_Enter(sender As Object, e As EventArgs) Handles MaterialTextBox2.Enter
        MaterialLabel3.Text = MaterialTextBox2.Hint

    End Sub

    Private Sub MaterialTextBox3_Enter(sender As Object, e As EventArgs) Handles MaterialTextBox3.Enter
        MaterialLabel4.Text = MaterialTextBox3.Hint
    End Sub
End Class
