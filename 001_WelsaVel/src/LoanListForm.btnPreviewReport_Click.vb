Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the report panel's choices into the rep fields and runs the report of the chosen
    ''' format for the screen, then puts the party, city, area, route and MR filters back to All.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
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
            Report_Dispatch("view")
        ElseIf repFormat = "Party Summary" Or repFormat = "Party Register" Then
            Report_PartySummery("view")
        ElseIf repFormat = "Summary with QTY" Then
            Report_SummaryWithQty("view")
        Else
            Report("view")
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
