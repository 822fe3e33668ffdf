''' <summary>
''' The list's picture buttons (Detail Ctrl+T, Report Ctrl+R, Print Ctrl+P) and the report panel's
''' button keys, in the shape of the transaction list's (modifyTransactionform).
''' </summary>
Partial Public Class LoanListForm

    ''' <summary>The report panel, centred, its period from the list's own.</summary>
    Private Sub pbReport_Click(sender As Object, e As EventArgs) Handles pbReport.Click
        panelSearch.Enabled = False
        DGV.Enabled = False
        panelControlReport.Left = (Me.Width - panelControlReport.Width) / 2
        panelControlReport.Top = (Me.Height - panelControlReport.Height) / 2
        txtRepDateFrom.Text = txtDateFrom.Text
        txtRepDateTo.Text = txtDateTo.Text
        panelControlReport.Visible = True
        shado("report")
        txtRepDateFrom.Focus()
    End Sub

    ''' <summary>The print menu (label, soft copy, CSV).</summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        panelSearch.Enabled = False
        DGV.Enabled = False
        panelMenu.Visible = True
        shado("menu")
        btnPrintLabel.Focus()
    End Sub

    ''' <summary>The loan of the current row, as Enter opens it.</summary>
    Private Sub pbDetail_Click(sender As Object, e As EventArgs) Handles pbDetail.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.Enter))
    End Sub

    Private Sub btnReport_KeyDown(sender As Object, e As KeyEventArgs) Handles btnPreviewReport.KeyDown, btnPrintReport.KeyDown, btnExportReport.KeyDown, btnCancelReort.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancelReort_Click(btnCancelReort, New System.EventArgs)
    End Sub
End Class
