Partial Public Class AllLedgerFormNew

    ''' <summary>The print panel's boxes show blue while the cursor is in them, as the multi-print panel's do.</summary>
    Private Sub txtPrint_Enter(sender As Object, e As EventArgs) Handles txtOpening.Enter, txtTransaction.Enter, txtAddCont.Enter, txtPageSize.Enter, txtLeftMrg.Enter, txtBalance.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtPrint_Leave(sender As Object, e As EventArgs) Handles txtOpening.Leave, txtTransaction.Leave, txtAddCont.Leave, txtPageSize.Leave, txtLeftMrg.Leave, txtBalance.Leave
        sender.BackColor = sender.Parent.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Escape closes the panel as Cancel does, Up goes back a box, PageDown views.</summary>
    Private Sub txtPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOpening.KeyDown, txtTransaction.KeyDown, txtAddCont.KeyDown, txtPageSize.KeyDown, txtLeftMrg.KeyDown, txtBalance.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancelPrint_Click(btnCancelPrint, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            Me.SelectNextControl(sender, False, True, True, True)
        ElseIf e.KeyCode = Keys.Next Then
            btnView_Click(btnView, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The choice boxes take only the choices the report reads (ChangeTextForAll); the margin
    ''' takes digits and a point. Enter moves to the next box, from the balance box to View.
    ''' </summary>
    Private Sub txtPrint_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOpening.KeyPress, txtTransaction.KeyPress, txtAddCont.KeyPress, txtPageSize.KeyPress, txtLeftMrg.KeyPress, txtBalance.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If sender Is txtLeftMrg Then
            If KeyAscii = 13 Then txtBalance.Focus()
            If (KeyAscii < 48 Or KeyAscii > 57) AndAlso KeyAscii <> 46 AndAlso KeyAscii <> 8 Then e.Handled = True
            Exit Sub
        End If
        Dim choices As String = If(sender Is txtAddCont, "No,Address,Contact", If(sender Is txtPageSize, "A4,Small", If(sender Is txtBalance, "All,Only,TRANSACTION", "Yes,No")))
        ChangeTextForAll(Me, KeyAscii, DirectCast(sender, TextBox), choices)
        If KeyAscii = 13 Then
            If sender Is txtBalance Then btnView.Focus() Else Me.SelectNextControl(sender, True, True, True, True)
        End If
        e.Handled = True
    End Sub

    ''' <summary>Escape on the panel's buttons closes it as Cancel does.</summary>
    Private Sub btnPrintPanel_KeyDown(sender As Object, e As KeyEventArgs) Handles btnView.KeyDown, btnPrint.KeyDown, btnCancelPrint.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancelPrint_Click(btnCancelPrint, New System.EventArgs)
    End Sub

    ''' <summary>As View, but the ledger list goes to the printer (Report "PRINT").</summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report("PRINT")
        pleasewaitform.Close()
        WaitShadow.Close()
        PanelFooter.Enabled = True
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

End Class
