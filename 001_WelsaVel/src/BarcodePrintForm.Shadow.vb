Partial Public Class BarcodePrintForm

    ''' <summary>
    ''' Shows the print panel with the shadow panel 15 pixels below and right of it, as
    ''' LedgerLabelPrntForm does.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "print" Then
            panelShadow.Width = panelBarcodePrint.Width
            panelShadow.Height = panelBarcodePrint.Height
            panelShadow.Left = panelBarcodePrint.Left + 15
            panelShadow.Top = panelBarcodePrint.Top + 15
            panelShadow.Visible = True
            panelBarcodePrint.Visible = True
            panelBarcodePrint.BringToFront()
        End If
    End Sub
End Class
