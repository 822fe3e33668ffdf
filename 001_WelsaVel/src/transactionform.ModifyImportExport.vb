Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ' The modify bar's single-field changes: each opens its header box in its ModifyDirectType mode,
    ' whose Enter (confirm and save) and Esc (restore) hand the focus back to the bar.
    Private Sub btnModifyBillNoTransaction_Click(sender As Object, e As EventArgs) Handles btnModifyBillNoTransaction.Click
        oldBillNo = txtBillNo.Text
        BillNoChangeProcessStatus = False
        ModifyDirect_Open("no", txtBillNo)
    End Sub
    Private Sub btnModifyDateTransaction_Click(sender As Object, e As EventArgs) Handles btnModifyDateTransaction.Click
        oldBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
        ModifyDirect_Open("date", txtBillDate)
    End Sub
    Private Sub btnModifyPartyTransaction_Click(sender As Object, e As EventArgs) Handles btnModifyPartyTransaction.Click
        oldBillToName = txtBillToName.Text
        ModifyDirect_Open("party", txtBillToName)
    End Sub
    Private Sub btnModifyStatusTransaction_Click(sender As Object, e As EventArgs) Handles btnModifyStatusTransaction.Click
        oldStatus = txtStatus.Text
        ModifyDirect_Open("status", txtStatus)
    End Sub
    Private Sub ModifyDirect_Open(mode As String, box As Control)
        ModifyDirectType = mode
        panelModify.Enabled = False
        panelHeader.Enabled = True
        box.Enabled = True
        box.Focus()
    End Sub

    ''' <summary>The picture beside the title edits the bill, as the modify bar's Modify does.</summary>
    Private Sub WavesPicBoxRC1_Click(sender As Object, e As EventArgs) Handles WavesPicBoxRC1.Click
        If panelModify.Visible AndAlso panelModify.Enabled Then btnModifyTransaction_Click(btnModifyTransaction, e)
    End Sub

    ' The import/export panel (Ctrl+C in the grid).
    Private Sub btnImportTran_Click(sender As Object, e As EventArgs) Handles btnImportTran.Click
        panelImportExport.Visible = False
        panelShadow.Visible = False
        Import_TransactionControl()
        ' A cancelled choice opens no import panel: back to the grid.
        If Not panelImport.Visible Then btnImpExpExit_Click(btnImpExpExit, e)
    End Sub
    Private Sub btnExportTran_Click(sender As Object, e As EventArgs) Handles btnExportTran.Click
        Export_Transaction(MyVoucherNo)
        btnImpExpExit_Click(btnImpExpExit, e)
    End Sub
    Private Sub btnImpExpExit_Click(sender As Object, e As EventArgs) Handles btnImpExpExit.Click
        panelImportExport.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub ImpExpButtons_Enter(sender As Object, e As EventArgs) Handles btnImportTran.Enter, btnExportTran.Enter, btnImpExpExit.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Green
    End Sub
    Private Sub ImpExpButtons_Leave(sender As Object, e As EventArgs) Handles btnImportTran.Leave, btnExportTran.Leave, btnImpExpExit.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    Private Sub ImpExpButtons_KeyDown(sender As Object, e As KeyEventArgs) Handles btnImportTran.KeyDown, btnExportTran.KeyDown, btnImpExpExit.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnImpExpExit_Click(btnImpExpExit, e)
        ElseIf e.KeyCode = Keys.Left Then
            Me.SelectNextControl(sender, False, True, True, True)
        ElseIf e.KeyCode = Keys.Right Then
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ' The print panel's format list: Enter takes the format and goes on to PRINT, Esc leaves the list.
    Private Sub cmbFormat_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbFormat.KeyDown
        If e.KeyCode = Keys.Enter Then
            But_Print.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            cmbFormat.Visible = False
            But_Print.Focus()
        End If
    End Sub
    Private Sub cmbFormat_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbFormat.KeyPress
        ' Enter and Esc are taken by KeyDown; they make no beep in the list.
        If Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then e.Handled = True
    End Sub

    ' The line's sale/return list ("*" in the grid): Enter or Esc closes it and gives the grid back.
    Private Sub cmbReturn_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbReturn.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            cmbReturn.DroppedDown = False
            cmbReturn.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            e.Handled = True
        End If
    End Sub

End Class
