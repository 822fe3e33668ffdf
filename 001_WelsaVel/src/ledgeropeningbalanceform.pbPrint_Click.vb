Partial Friend Class ledgeropeningbalanceform

    ''' <summary>
    ''' The print picture (and Ctrl+P in the grid) opens the View/Print/Quit panel over the list.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        Shadow("print")
        btnView.Focus()
    End Sub
End Class
