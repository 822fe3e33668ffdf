' Validates the report date range, hides the print panels behind a wait screen, then runs one
' stock report routine chosen by myLoadList, meAt and the report type box, passing it the output
' target. The wait screen is closed and the grid re-enabled and focused once that routine returns.
Imports WavesControlsLib
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    Private Sub btnPrintAccept_Click(sender As Object, e As EventArgs) Handles btnPrintAccept.Click
        ' Leaving here keeps the print panels visible and opens no wait screen, so the dates can
        ' be corrected.
        If Not IsDate(txtRepDateFrom.Text) OrElse Not IsDate(txtRepDateTo.Text) Then
            MsgBox("Please enter a valid date.")
            Exit Sub
        End If
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ' Both date boxes were checked above, before the print panels were hidden and the wait
        ' screen was shown.
        repDateFrom = Format(Convert.ToDateTime(txtRepDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtRepDateTo.Text), "dd-MM-yyyy")
        ' Any target other than PREVIEW, PRINTER or EXCEL, including an empty box, becomes "pdf";
        ' for example "EXCEL" gives "excel".
        Dim printTo As String = IIf(cmbReportTo.Text = "PREVIEW", "view", IIf(cmbReportTo.Text = "PRINTER", "print", IIf(cmbReportTo.Text = "EXCEL", "excel", "pdf")))
        ' The "value_tax" check comes first, so it takes precedence over meAt.
        If myLoadList = "value_tax" Then
            Stock_StatementTaxWise(printTo)
        ElseIf meAt = "item" Then
            ' An unmatched report type runs no report, but the wait screen is still closed below.
            If cmbReportType.Text = "STOCK STATEMENT" Then
                Stock_Statement(printTo)
            ElseIf cmbReportType.Text = "STOCK STATEMENT 2 COL" Then
                Stock_Statement_Col2(printTo)
            ElseIf cmbReportType.Text = "STOCK STATEMENT 3 COL" Then
                Stock_Statement_Col3(printTo)
            ElseIf cmbReportType.Text = "STOCK REGISTER" Then
                Stock_Register(printTo)
            ElseIf cmbReportType.Text = "STOCK SUMMARY" Then
                Stock_Summary(printTo)
            End If
        Else
            Stock_StatementGroupWise(printTo)
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        DGV.Focus()
    End Sub
End Class
