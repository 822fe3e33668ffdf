Partial Class StudentListForm

    ''' <summary>
    ''' Shows one of the pop-up panels ("delete", "filter", "menu" or "rptPrint") with the shadow
    ''' panel set 15 pixels below and right of it, as the other list forms do.
    ''' </summary>
    Sub Shadow(ByVal pnl As String)
        Dim target As Panel = Nothing
        If pnl = "delete" Then
            target = panelDelete
        ElseIf pnl = "filter" Then
            target = panelFilters
        ElseIf pnl = "menu" Then
            target = panelMenu
        ElseIf pnl = "rptPrint" Then
            target = panelRptPrint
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
