' Prepares the form on load: calls unloadframe, fixes its size and centres it across mainwidth,
' sets the sale/purchase sign multipliers and captions from myReportFor and myReportType, and
' fills both date boxes with the later of the two last-transaction dates.
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    Private Sub DailyDayMonthBillWiseReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        unloadframe()
        Me.Width = 575
        Me.Height = 545
        ' With mainwidth 1075, Left becomes (1075 - 575) / 2 = 250.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 30

        ' Any value other than "sale" takes the purchase branch, where slMulti and prMulti swap
        ' signs.
        If myReportFor = "sale" Then
            slMulti = 1
            prMulti = -1
            txtReportFor.Text = "SALE - S/R - S/W"
        Else
            slMulti = -1
            prMulti = 1
            txtReportFor.Text = "PURCHASE - P/R - S/W"
        End If


        If myReportType = "daywise" Then
            lblTitle.Text = "DAY WISE SUMMARY"
        ElseIf myReportType = "monthwise" Then
            lblTitle.Text = "MONTH WISE SUMMARY"
        ElseIf myReportType = "billwise" Then
            ' An unmatched report type leaves lblTitle unchanged.
            lblTitle.Text = "BILL WISE STATEMENT"
        End If

        ' On equal dates the bills date is used.
        If Not (myLastTransactionDateInventoryBills < myLastTransactionDateInventoryChallan) Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
    End Sub
End Class
