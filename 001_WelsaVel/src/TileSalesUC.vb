''' <summary>
''' Tile holding an index and header; its handler shows MyHeader followed by the title.
''' </summary>
Public Class TileSalesUC
    Public MyIndex As Integer = 0
    Public MyHeader As String = String.Empty
    Private Sub RoundedPanelClass1_Click(sender As Object, e As EventArgs)
        MsgBox(MyHeader + LblTitle.Text)
    End Sub
End Class
