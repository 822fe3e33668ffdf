Partial Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtMrReport As TextBox
    Friend WithEvents txtCityReport As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtPartyReport As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents txtRoutReport As TextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents txtAreaRerpot As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTotalReport As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtOrderReport As TextBox
    Friend WithEvents txtCashCreditReport As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNumberTo As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtNumberFrom As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtItemsReport As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtFormatReport As TextBox
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents btnPrintReport As Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtReportFor As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtOther As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtOperator As TextBox
End Class
