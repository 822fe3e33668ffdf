Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        StartReport("view")
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        StartReport("print")
    End Sub

    Private Sub btnExportReport_Click(sender As Object, e As EventArgs) Handles btnExportReport.Click
        StartReport("excel")
    End Sub

    ''' <summary>
    ''' Takes the report panel's choices into the rep fields and runs the report of the chosen
    ''' format ("view" on the screen, "print" to the printer, else its export), then puts the
    ''' party, city, area, route and MR filters back to All.
    ''' </summary>
    Private Sub StartReport(pp As String)
        panelControlReport.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        WaitShadow.Refresh()

        repDateFrom = Convert.ToDateTime(txtRepDateFrom.Text, DateCulture)
        repDateTo = Convert.ToDateTime(txtRepDateTo.Text, DateCulture)
        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        If repNoFrom.ToString.Length > 0 Then
            repNoFromTO = GET_FromToNo(repNoFrom, repNoTo)
        Else
            repNoFromTO = String.Empty
        End If
        repItem = txtItemsReport.Text
        repStatus = txtCashCreditReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text
        If repFormat = "Dispatch Summary" Then
            Report_Dispatch(pp)
        ElseIf repFormat = "Party Summary" Or repFormat = "Party Register" Then
            Report_PartySummery(pp)
        ElseIf repFormat = "Summary with QTY" Then
            Report_SummaryWithQty(pp)
        Else
            Report(pp)
        End If

        txtPartyReport.Text = "All" : myPartyCodeListReport = ""
        txtCityReport.Text = "All" : myCityCodeListReport = ""
        txtAreaRerpot.Text = "All" : myAreaCodeListReport = ""
        txtRoutReport.Text = "All" : myRoutCodeListReport = ""
        txtMrReport.Text = "All" : myMrCodeListReport = ""
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    ''' <summary>
    ''' Closes the report panel without a report; every selection filter goes back to All.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        txtPartyReport.Text = "All" : myPartyCodeListReport = ""
        txtCityReport.Text = "All" : myCityCodeListReport = ""
        txtAreaRerpot.Text = "All" : myAreaCodeListReport = ""
        txtRoutReport.Text = "All" : myRoutCodeListReport = ""
        txtMrReport.Text = "All" : myMrCodeListReport = ""
        panelControlReport.Visible = False
        panelShadow.Visible = False
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
End Class
