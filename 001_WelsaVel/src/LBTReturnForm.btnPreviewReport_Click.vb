Partial Public Class LBTReturnForm

    ''' <summary>
    ''' Preview, print and export run the L.B.T. detail (date register) of the sale or purchase
    ''' chosen in txtReportFor, or the month-wise sale summary for SUMMARY, for the typed dates.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        RunReport("view")
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        RunReport("print")
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        RunReport("excel")
    End Sub

    Private Sub RunReport(ByVal pp As String)
        If Not IsDate(txtDateFrom.Text) OrElse Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
            Exit Sub
        End If
        repDateFrom = Convert.ToDateTime(txtDateFrom.Text)
        repDateTo = Convert.ToDateTime(txtDateTo.Text)
        If txtReportFor.Text = "SUMMARY" Then
            myType = "SALE"
            Report_MonthWise(pp)
        Else
            myType = txtReportFor.Text
            Report_DATEREGISTER(pp)
        End If
    End Sub

    ''' <summary>
    ''' Cancel closes the form and returns to the VAT/ST list, as Escape does.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ShadowForm1.Close()
        VatAndSTListForm.Enabled = True
        VatAndSTListForm.DGV.Focus()
    End Sub

    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnExport.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnExport.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
End Class
