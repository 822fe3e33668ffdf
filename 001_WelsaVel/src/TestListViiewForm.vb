''' <summary>
''' On load, adds eleven DashBoardUC controls (indexes 0 to 10) to ListView1, each showing its index
''' and a time value.
''' </summary>
Public Class TestListViiewForm
    Private Sub TestListViiewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim itemlist As New List(Of DashBoardUC)
        For i = 0 To 10
            Dim item As New DashBoardUC
            item.Lblcount.Text = i
            ' Controls built within the same millisecond show the same number.
            item.LblVehicleNumber.Text = Now.Millisecond
            itemlist.Add(item)
            Me.ListView1.Controls.Add(item)
        Next
    End Sub
End Class
