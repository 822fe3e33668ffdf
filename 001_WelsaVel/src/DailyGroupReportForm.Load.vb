Partial Public Class DailyGroupReportForm

    ''' <summary>
    ''' The opener sets myReportFor (sale or purchase) and myReportType. Both dates start at the
    ''' later of the last bill and last challan dates, as the party reports do; the sale or purchase
    ''' choice starts at its widest form, which the reports' query branches name.
    ''' </summary>
    Private Sub DailyGroupReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50
        Dim lastDate As Date = If(transactionmodule.myLastTransactionDateInventoryBills >= transactionmodule.myLastTransactionDateInventoryChallan,
                                  transactionmodule.myLastTransactionDateInventoryBills, transactionmodule.myLastTransactionDateInventoryChallan)
        txtDateFrom.Text = Format(lastDate, "dd-MM-yyyy")
        txtDateTo.Text = Format(lastDate, "dd-MM-yyyy")
        txtReportFor.Text = If(myReportFor = "sale", "SALE - S/R - S/W", "PURCHASE - P/R - S/W")
    End Sub

    ''' <summary>Preview, Print and Export run the chosen report as view, print or excel (Do_Report).</summary>
    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click, btnPrintReport.Click, btnExport.Click
        mePrint = If(sender Is btnPrintReport, "print", If(sender Is btnExport, "excel", "view"))
        Do_Report()
    End Sub

    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
    End Sub

End Class
