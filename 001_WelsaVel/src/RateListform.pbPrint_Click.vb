Partial Friend Class RateListform

    ''' <summary>
    ''' The print picture (and Ctrl+P in the grid) opens the print buttons panel over the list,
    ''' with the grid and footer held until a button of that panel is used.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        DGV.Enabled = False
        panelFooter.Enabled = False
        shado("print")
        btnPrintFinal.Focus()
    End Sub
End Class
