Partial Class StitchingForm

    ''' <summary>
    ''' Shows the pop-up panel the caller names (print, save, modify, delete or cancel) with the shadow
    ''' panel set 15 pixels below and right of it, as the other forms' Shadow does; the other pop-ups close.
    ''' </summary>
    Sub Shadow(ByVal pnl As String)
        Dim target As Panel = Nothing
        Select Case pnl
            Case "print" : target = panelPrint
            Case "save" : target = panelSave
            Case "modify" : target = panelModify
            Case "delete" : target = panelDelete
            Case "cancel" : target = panelCancel
        End Select
        If target Is Nothing Then Exit Sub
        For Each p As Panel In {panelPrint, panelSave, panelModify, panelDelete, panelCancel}
            If p IsNot target Then p.Visible = False
        Next
        target.Visible = True
        panelShadow.Left = target.Left + 15
        panelShadow.Top = target.Top + 15
        panelShadow.Width = target.Width
        panelShadow.Height = target.Height
        panelShadow.Visible = True
        target.BringToFront()
    End Sub

End Class
