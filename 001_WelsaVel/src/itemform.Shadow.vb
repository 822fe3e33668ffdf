Partial Friend Class itemform

    ''' <summary>
    ''' Shows the pop-up panel the caller names ("wait", "choice", "filter", "changesearch")
    ''' with the shadow panel 15 pixels below and right of it, as the other forms' Shadow
    ''' does.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        Dim target As Panel = Nothing
        If pnl = "wait" Then
            target = panelWait
        ElseIf pnl = "choice" Then
            target = panelChoice
        ElseIf pnl = "filter" Then
            target = panelFilter
        ElseIf pnl = "changesearch" Then
            target = panelChangeSearch
        End If
        If target Is Nothing Then Exit Sub
        target.Visible = True
        panelShadow.Width = target.Width
        panelShadow.Height = target.Height
        panelShadow.Left = target.Left + 15
        panelShadow.Top = target.Top + 15
        panelShadow.Visible = True
        target.BringToFront()
    End Sub
End Class
