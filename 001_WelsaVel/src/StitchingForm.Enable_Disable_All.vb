Partial Public Class StitchingForm
    ''' <summary>
    ''' Enables (or, with False, locks) the entry panels together; saving locks them so the bill
    ''' printed is the one saved, and loading an entry opens them again.
    ''' </summary>
    Private Sub Enable_Disable_All(ByVal value As Boolean)
        panelHeader.Enabled = value
        panelDetail.Enabled = value
        panelDGV.Enabled = value
        panelFooter.Enabled = value
    End Sub
End Class
