' Draws a drop shadow behind one of several overlay panels, chosen by a string key. The form has a
' single shared panelShadow, so each call resizes it to the chosen panel's size and moves it to
' sit behind that panel. The shadow is offset 15 pixels right and down, so a panel at Left 100,
' Top 50 gets a shadow at 115, 65. A key that matches no branch changes nothing.
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The key is compared exactly and never modified, despite being passed ByRef.
    ''' </summary>
    Sub shado(ByRef frm As String)
        If frm = "report" Then
            panelShadow.Visible = True
            panelShadow.Width = panelControlReport.Width
            panelShadow.Height = panelControlReport.Height
            panelShadow.Left = panelControlReport.Left + 15
            panelShadow.Top = panelControlReport.Top + 15
            ' Bringing the target to front keeps it above the shadow, so only the offset edge of
            ' the shadow shows.
            panelControlReport.BringToFront()
        ElseIf frm = "selectperiod" Then
            panelShadow.Visible = True
            panelShadow.Width = panelSelectperiod.Width
            panelShadow.Height = panelSelectperiod.Height
            panelShadow.Left = panelSelectperiod.Left + 15
            panelShadow.Top = panelSelectperiod.Top + 15
            panelSelectperiod.BringToFront()
        ElseIf frm = "filter" Then
            panelShadow.Visible = True
            panelShadow.Width = panelFilter.Width
            panelShadow.Height = panelFilter.Height
            panelShadow.Left = panelFilter.Left + 15
            panelShadow.Top = panelFilter.Top + 15
            panelFilter.BringToFront()
        ElseIf frm = "menu" Then
            panelShadow.Visible = True
            panelShadow.Width = panelMenu.Width
            panelShadow.Height = panelMenu.Height
            panelShadow.Left = panelMenu.Left + 15
            panelShadow.Top = panelMenu.Top + 15
            panelMenu.BringToFront()
        ElseIf frm = "wait" Then
            ' Only the wait, label and multiPrint branches make their own panel visible; the first
            ' four leave its visibility unchanged.
            panelWait.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelWait.Width
            panelShadow.Height = panelWait.Height
            panelShadow.Left = panelWait.Left + 15
            panelShadow.Top = panelWait.Top + 15
            panelWait.BringToFront()
            ' Refresh repaints right away, so the overlay appears even if the UI thread stays busy
            ' after this call.
            Me.Refresh()
        ElseIf frm = "label" Then
            panelLabel.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelLabel.Width
            panelShadow.Height = panelLabel.Height
            panelShadow.Left = panelLabel.Left + 15
            panelShadow.Top = panelLabel.Top + 15
            panelLabel.BringToFront()
            Me.Refresh()
        ElseIf frm = "multiPrint" Then
            panelMultiPrint.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelMultiPrint.Width
            panelShadow.Height = panelMultiPrint.Height
            panelShadow.Left = panelMultiPrint.Left + 15
            panelShadow.Top = panelMultiPrint.Top + 15
            panelMultiPrint.BringToFront()
            Me.Refresh()
        End If
    End Sub
End Class
