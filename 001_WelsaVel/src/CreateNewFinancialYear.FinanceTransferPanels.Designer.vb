Partial Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelFinanceDetail As System.Windows.Forms.Panel
    Friend WithEvents lblPreFYear As System.Windows.Forms.Label
    Friend WithEvents lblNewDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblNewFYear As System.Windows.Forms.Label
    Friend WithEvents lblPDateFrom As System.Windows.Forms.Label
    Friend WithEvents PanelHeading As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents PanelFinanceButton As System.Windows.Forms.Panel
    Friend WithEvents btnNewFinancilaNo As System.Windows.Forms.Button
    Friend WithEvents btnNewCreate As System.Windows.Forms.Button
    Friend WithEvents PanelTransfer As System.Windows.Forms.Panel
    Friend WithEvents lblPartyNotinTransaction As System.Windows.Forms.Label
    Friend WithEvents lblScrapeWaste As System.Windows.Forms.Label
    Friend WithEvents TFItemClosingBal As System.Windows.Forms.Label
    Friend WithEvents TFOutstanding As System.Windows.Forms.Label
    Friend WithEvents lblTFLedgerClosing As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseScrapeWaste As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseReturn As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseChallan As System.Windows.Forms.Label
    Friend WithEvents lblIssue As System.Windows.Forms.Label
    Friend WithEvents lblSalesScrapeWaste As System.Windows.Forms.Label
    Friend WithEvents lblSalesreturn As System.Windows.Forms.Label
    Friend WithEvents lblSalesChallan As System.Windows.Forms.Label
    Friend WithEvents lblItemNotinTransaction As System.Windows.Forms.Label
    Friend WithEvents lblRecieve As System.Windows.Forms.Label
    Friend WithEvents txtRecieve As System.Windows.Forms.TextBox
    Friend WithEvents txtPurScrapeWaste As System.Windows.Forms.TextBox
    Friend WithEvents txtPurReturn As System.Windows.Forms.TextBox
    Friend WithEvents txtPurChallan As System.Windows.Forms.TextBox
    Friend WithEvents txtIssue As System.Windows.Forms.TextBox
    Friend WithEvents txtSaleScrapewaste As System.Windows.Forms.TextBox
    Friend WithEvents txtSalereturn As System.Windows.Forms.TextBox
    Friend WithEvents txtSaleChallan As System.Windows.Forms.TextBox
    Friend WithEvents txtItemnotinTransaction As System.Windows.Forms.TextBox
    Friend WithEvents txtPNotInTransaction As System.Windows.Forms.TextBox
    Friend WithEvents txtScrapeWaste As System.Windows.Forms.TextBox
    Friend WithEvents txtItemClosingBal As System.Windows.Forms.TextBox
    Friend WithEvents txtOutstanding As System.Windows.Forms.TextBox
    Friend WithEvents txtLedgerClosingbal As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
End Class
