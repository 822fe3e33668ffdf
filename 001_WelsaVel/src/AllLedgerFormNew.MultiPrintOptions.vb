' Drives the multi-print options panel over the ledger grid. Its buttons and text boxes change
' colour as they gain and lose focus, and Enter moves through the fields in a fixed order. The
' View, Print and Excel buttons each hide the panel, show a wait overlay and call
' Report_MultiPrint with a mode string. Each then closes the overlay and re-enables the footer,
' search panel and grid. Cancel and Escape restore those same controls without producing a report.
' The chosen page type sets the default left margin.
Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sender is typed Object, so setting BackColor and ForeColor is late-bound and needs Option
    ''' Strict Off. Enter and Leave swap the same two colours, so the focused button shows white on
    ''' blue.
    ''' </summary>
    Private Sub btnCancel_Enter(sender As Object, e As EventArgs) Handles btnCancleMulti.Enter, btnPrnt.Enter, btnViw.Enter, btnExcelMulti.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnCancelMulti_Leave(sender As Object, e As EventArgs) Handles btnCancleMulti.Leave, btnPrnt.Leave, btnViw.Leave, btnExcelMulti.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Closing the panel re-enables the footer, search panel and grid and returns focus to the
    ''' grid, so the ledger is usable again.
    ''' </summary>
    Private Sub btnCancelMulti_Click(sender As Object, e As EventArgs) Handles btnCancleMulti.Click
        panelMultiPrint.Visible = False
        panelShadow.Visible = False
        PanelFooter.Enabled = True
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub


    Private Sub btnViw_Click(sender As Object, e As EventArgs) Handles btnViw.Click
        Dim rpt As New System.Drawing.Printing.PrintDocument
        ' The panel is hidden and the form repainted before the overlay appears. Report_MultiPrint
        ' runs synchronously on the UI thread, so nothing repaints until it returns.
        panelMultiPrint.Visible = False
        panelShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        ' The message is set and repainted before the long call, because no message pump runs
        ' while the report is being built.
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        Report_MultiPrint("VIEW")

        pleasewaitform.Close()
        WaitShadow.Close()
        PanelFooter.Enabled = True
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnPrnt_Click(sender As Object, e As EventArgs) Handles btnPrnt.Click
        Dim rpt As New System.Drawing.Printing.PrintDocument
        panelMultiPrint.Visible = False
        panelShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        Report_MultiPrint("PRINT")

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        PanelFooter.Enabled = True
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnExcelMulti_Click(sender As Object, e As EventArgs) Handles btnExcelMulti.Click
        Dim rpt As New System.Drawing.Printing.PrintDocument
        panelMultiPrint.Visible = False
        panelShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        ' The mode string is passed exactly as written, lowercase here unlike "VIEW" and "PRINT".
        Report_MultiPrint("excel")

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        PanelFooter.Enabled = True
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub txtAllMulti_Leave(sender As Object, e As EventArgs) Handles txtLeftMargin.Leave, txtPVch.Leave, txtPage.Leave, txtStyle.Leave, txtMultiContinue.Leave
        ' Leave restores the parent's background instead of a fixed colour, so the box blends into
        ' whichever panel hosts it.
        sender.BackColor = sender.Parent.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtAllMulti_Enter(sender As Object, e As EventArgs) Handles txtLeftMargin.Enter, txtPVch.Enter, txtPage.Enter, txtStyle.Enter, txtMultiContinue.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtAllMulti_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLeftMargin.KeyDown, txtPVch.KeyDown, txtPage.KeyDown, txtStyle.KeyDown, txtMultiContinue.KeyDown
        ' Escape from any field closes the panel the same way as the Cancel button.
        If e.KeyCode = Keys.Escape Then
            panelMultiPrint.Visible = False
            panelShadow.Visible = False
            PanelFooter.Enabled = True
            panelSearch.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnViw_Click(btnView, New System.EventArgs)
        End If
    End Sub

    Private Sub txtPage_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPage.KeyPress
        ' Each key is passed to ChangeTextForAll with the comma-separated list of allowed values.
        ' Enter then moves to the next field in the order page, style, PVch, continue, left
        ' margin, View. The keystroke is always marked handled, so the typed character never
        ' reaches the box itself.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtPage, "Full Page Ledger,Small Ledger,Detailed Letter,Detailed Statement,Balance Letter,Balance Statement")
        If KeyAscii = 13 Then
            txtStyle.Focus()
        End If
        KeyAscii = 0
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtPage_TextChanged(sender As Object, e As EventArgs) Handles txtPage.TextChanged
        ' "Small Ledger" sets the margin to 170; any other text, including empty, sets it to 50.
        ' The integer is converted to text implicitly.
        If txtPage.Text = "Small Ledger" Then
            txtLeftMargin.Text = 170
        Else
            txtLeftMargin.Text = 50
        End If
    End Sub

    Private Sub txtStyle_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStyle.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtStyle, "Only Narration,Head + Narration")

        If KeyAscii = 13 Then
            txtPVch.Focus()
        End If

        KeyAscii = 0
        ' Unlike the sibling handlers, this one also blanks KeyChar before marking the key
        ' handled.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtPVch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPVch.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtPVch, "Yes,No")
        If KeyAscii = 13 Then
            txtMultiContinue.Focus()
        End If
        KeyAscii = 0
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtMultiContinue_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMultiContinue.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtMultiContinue, "CONTINUE")
        If KeyAscii = 13 Then
            txtLeftMargin.Focus()
        End If
        KeyAscii = 0
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtLeftMargin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLeftMargin.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter moves focus to View but still falls through the filter below. Because 13 is not a
        ' digit, the Enter keystroke itself is swallowed.
        If KeyAscii = 13 Then
            btnViw.Focus()
        End If
        ' Only digits (48–57), '.' (46) and Backspace (8) pass through. For example, 'a' (97) is
        ' set to 0 and discarded.
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    KeyAscii = 0
                End If
            End If
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub cmbLedger_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Return sends focus to the View button.
        If e.KeyCode = Keys.Return Then
            btnView.Focus()
        End If
    End Sub

    Private Sub pbReturn_Click(sender As Object, e As EventArgs) Handles pbReturn.Click
        ' Clicking the image sends an Escape keystroke to the focused control. A panel field with
        ' focus therefore closes the panel through the Escape branch of txtAllMulti_KeyDown.
        SendKeys.Send("{Esc}")
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)
        ' Returns focus to the ledger grid.
        DGV.Focus()
    End Sub

End Class
