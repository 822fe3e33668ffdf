Partial Class ItemOpeningBalanceForm

    ''' <summary>
    ''' Shows the pop-up panel the caller names with the shadow panel set 15 pixels below and right
    ''' of it, as the other forms' Shadow does.
    ''' </summary>
    Sub Shadow(ByVal pnl As String)
        Dim target As Panel = Nothing
        If pnl = "barcode" Then
            target = PanelBarcode
        ElseIf pnl = "choice" Then
            target = panelChoice
        ElseIf pnl = "select" Then
            target = panelSelectPeriod
        ElseIf pnl = "print" Then
            target = panelPrint
        End If
        If target Is Nothing Then Exit Sub
        target.Visible = True
        panelShadow.Left = target.Left + 15
        panelShadow.Top = target.Top + 15
        panelShadow.Width = target.Width
        panelShadow.Height = target.Height
        panelShadow.Visible = True
        target.BringToFront()
    End Sub

End Class
