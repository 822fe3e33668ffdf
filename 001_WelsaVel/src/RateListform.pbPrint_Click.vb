Partial Friend Class RateListform

    ''' <summary>
    ''' The print picture (and Ctrl+P in the grid) opens the price-list menu (DGV_Print, A to D)
    ''' over the list with the grid held; DGV_Print_KeyDown goes on to the print buttons, or on
    ''' Escape closes the menu and gives the grid back.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        DGV.Enabled = False
        shado("menu")
        DGV_Print.Focus()
    End Sub
End Class
