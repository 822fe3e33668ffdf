Imports System.Data.SqlClient
Imports MaterialSkin
Imports WavesControlsLib

Partial Class mainform
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.menuMultiPrintingVoucher.Text = "Multi Voucher Printing"
        '
        'menuBankReconciliation
        '
        Me.menuBankReconciliation.Name = "menuBankReconciliation"
        Me.menuBankReconciliation.Size = New System.Drawing.Size(324, 28)
        Me.menuBankReconciliation.Tag = "Bank Reconciliation|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuBankReconciliation.Text = "Bank Reconciliation"
        '
        'menuFinalBooks
        '
        Me.menuFinalBooks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuTrialBalance, Me.menuPandL, Me.menuBalanceSheet, Me.menuGroupSummary, Me.menuRatioAnalysis, Me.menuFundFlow, Me.ToolStripSeparator15, Me.menuComparisons, Me.menuLedgerAnalysis, Me.menuAuditor, Me.ToolStripSeparator16, Me.menuFormIssRec, Me.menuRegisterSummary, Me.menuTDSReports, Me.ToolStripSeparator68, Me.menuVATFORMS, Me.menuGSTform, Me.menuGSTnewForms})
        Me.menuFinalBooks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.menuFinalBooks.Name = "menuFinalBooks"
        Me.menuFinalBooks.Size = New System.Drawing.Size(119, 28)
        Me.menuFinalBooks.Tag = "&FINAL BOOKS|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuFinalBooks.Text = "&Final Books"
        '
        'menuTrialBalance
        '
        Me.menuTrialBalance.Name = "menuTrialBalance"
        Me.menuTrialBalance.Size = New System.Drawing.Size(311, 28)
        Me.menuTrialBalance.Tag = "Trial Balance|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuTrialBalance.Text = "Trial Balance"
        '
        'menuPandL
        '
        Me.menuPandL.Name = "menuPandL"
        Me.menuPandL.Size = New System.Drawing.Size(311, 28)
        Me.menuPandL.Tag = "Profit and Loss A/c.|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuPandL.Text = "Profit and Loss A/c."
        '
        'menuBalanceSheet
        '
        Me.menuBalanceSheet.Name = "menuBalanceSheet"
        Me.menuBalanceSheet.Size = New System.Drawing.Size(311, 28)
        Me.menuBalanceSheet.Tag = "Balance Sheet|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuBalanceSheet.Text = "Balance Sheet"
        '
        'menuGroupSummary
        '
        Me.menuGroupSummary.Name = "menuGroupSummary"
        Me.menuGroupSummary.Size = New System.Drawing.Size(311, 28)
        Me.menuGroupSummary.Text = "Group Summary"
        '
        'menuRatioAnalysis
        '
        Me.menuRatioAnalysis.Name = "menuRatioAnalysis"
        Me.menuRatioAnalysis.Size = New System.Drawing.Size(311, 28)
        Me.menuRatioAnalysis.Tag = "Ratio Analysis|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuRatioAnalysis.Text = "Ratio Analysis"
        '
        'menuFundFlow
        '
        Me.menuFundFlow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFlowCash, Me.menuFlowBank, Me.menuFlowCashBank, Me.menuFlowFund})
        Me.menuFundFlow.Name = "menuFundFlow"
        Me.menuFundFlow.Size = New System.Drawing.Size(311, 28)
        Me.menuFundFlow.Tag = "Flow of Fund|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuFundFlow.Text = "Cash/Bank and Fund Flow"
        '
        'menuFlowCash
        '
        Me.menuFlowCash.Name = "menuFlowCash"
        Me.menuFlowCash.Size = New System.Drawing.Size(261, 28)
        Me.menuFlowCash.Text = "Cash Flow"
        '
        'menuFlowBank
        '
        Me.menuFlowBank.Name = "menuFlowBank"
        Me.menuFlowBank.Size = New System.Drawing.Size(261, 28)
        Me.menuFlowBank.Text = "Bank Flow"
        '
        'menuFlowCashBank
        '
        Me.menuFlowCashBank.Name = "menuFlowCashBank"
        Me.menuFlowCashBank.Size = New System.Drawing.Size(261, 28)
        Me.menuFlowCashBank.Text = "Cash and Bank Flow"
        '
        'menuFlowFund
        '
        Me.menuFlowFund.Name = "menuFlowFund"
        Me.menuFlowFund.Size = New System.Drawing.Size(261, 28)
        Me.menuFlowFund.Text = "Fund Flow"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(308, 6)
        '
        'menuComparisons
        '
        Me.menuComparisons.Name = "menuComparisons"
        Me.menuComparisons.Size = New System.Drawing.Size(311, 28)
        Me.menuComparisons.Text = "Comparisons"
        '
        'menuLedgerAnalysis
        '
        Me.menuLedgerAnalysis.Name = "menuLedgerAnalysis"
        Me.menuLedgerAnalysis.Size = New System.Drawing.Size(311, 28)
        Me.menuLedgerAnalysis.Tag = "Ledger Analysis|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuLedgerAnalysis.Text = "Ledger Analysis"
        '
        'menuAuditor
        '
        Me.menuAuditor.Name = "menuAuditor"
        Me.menuAuditor.Size = New System.Drawing.Size(311, 28)
        Me.menuAuditor.Text = "IT-ST Auditor Reports"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(308, 6)
        '
        'menuFormIssRec
        '
        Me.menuFormIssRec.Name = "menuFormIssRec"
        Me.menuFormIssRec.Size = New System.Drawing.Size(311, 28)
        Me.menuFormIssRec.Text = "Form Issuable/Receivable"
        '
        'menuRegisterSummary
        '
        Me.menuRegisterSummary.Name = "menuRegisterSummary"
        Me.menuRegisterSummary.Size = New System.Drawing.Size(311, 28)
        Me.menuRegisterSummary.Text = "Registers/Summary"
        '
        'menuTDSReports
        '
        Me.menuTDSReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuTDSMonthlySummary, Me.ToolStripSeparator87, Me.menuTCSMonthlySummary})
        Me.menuTDSReports.Name = "menuTDSReports"
        Me.menuTDSReports.Size = New System.Drawing.Size(311, 28)
        Me.menuTDSReports.Text = "TDS/TCS Reports"
        '
        'menuTDSMonthlySummary
        '
        Me.menuTDSMonthlySummary.Name = "menuTDSMonthlySummary"
        Me.menuTDSMonthlySummary.Size = New System.Drawing.Size(294, 28)
        Me.menuTDSMonthlySummary.Text = "TDS Monthly Seummary"
        '
        'ToolStripSeparator87
        '
        Me.ToolStripSeparator87.Name = "ToolStripSeparator87"
        Me.ToolStripSeparator87.Size = New System.Drawing.Size(291, 6)
        '
        'menuTCSMonthlySummary
        '
        Me.menuTCSMonthlySummary.Name = "menuTCSMonthlySummary"
        Me.menuTCSMonthlySummary.Size = New System.Drawing.Size(294, 28)
        Me.menuTCSMonthlySummary.Text = "TCS Monthly Seummary"
        '
        'ToolStripSeparator68
        '
        Me.ToolStripSeparator68.Name = "ToolStripSeparator68"
        Me.ToolStripSeparator68.Size = New System.Drawing.Size(308, 6)
        '
        'menuVATFORMS
        '
        Me.menuVATFORMS.Name = "menuVATFORMS"
        Me.menuVATFORMS.Size = New System.Drawing.Size(311, 28)
        Me.menuVATFORMS.Text = "&Vat Forms"
        '
        'menuGSTform
        '
        Me.menuGSTform.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.menuGSTform.Name = "menuGSTform"
        Me.menuGSTform.Size = New System.Drawing.Size(311, 28)
        Me.menuGSTform.Text = "GST Forms"
        '
        'menuGSTnewForms
        '
        Me.menuGSTnewForms.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.menuGSTnewForms.Image = My.Resources.Resources.new_icon
        Me.menuGSTnewForms.Name = "menuGSTnewForms"
        Me.menuGSTnewForms.Size = New System.Drawing.Size(311, 28)
        Me.menuGSTnewForms.Text = "GST NEW FORMS"
        '
        'Inventeries
        '
        Me.Inventeries.BackColor = System.Drawing.Color.Transparent
        Me.Inventeries.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuStockMovementAnalysis, Me.AvailableTotalStockMenu, Me.AvailableGroupStockMenu, Me.AvailableBatchStockMenu, Me.ToolStripSeparator5, Me.WholeTotalStockMenu, Me.WholeGroupStockMenu, Me.WholeBatchStockMenu, Me.ToolStripSeparator56, Me.ValuationTotalStockMenu, Me.ValuationGroupStockMenu, Me.ValuationBatchStockMenu, Me.ValuationTaxStockMenu, Me.ToolStripSeparator55, Me.MinimumTotalStockMenu, Me.MaximumTotalStockMenu, Me.menuStockComparisonEVSANO, Me.ToolStripSeparator2, Me.menuPartyTransactions, Me.ToolStripSeparator17, Me.menuInventoryBooks, Me.menuBarCode, Me.menuOrderForm, Me.menuPowerConvertion})
        Me.Inventeries.Name = "Inventeries"
        Me.Inventeries.Size = New System.Drawing.Size(118, 28)
        Me.Inventeries.Text = "&Inventories"
        '
        'MenuStockMovementAnalysis
        '
        Me.MenuStockMovementAnalysis.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStockMovementAnalysis.ForeColor = System.Drawing.Color.Blue
        Me.MenuStockMovementAnalysis.Image = My.Resources.Resources.new_icon
        Me.MenuStockMovementAnalysis.Name = "MenuStockMovementAnalysis"
        Me.MenuStockMovementAnalysis.Size = New System.Drawing.Size(295, 28)
        Me.MenuStockMovementAnalysis.Text = "Stock Movement Analysis"
        '
        'AvailableTotalStockMenu
        '
        Me.AvailableTotalStockMenu.Name = "AvailableTotalStockMenu"
        Me.AvailableTotalStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.AvailableTotalStockMenu.Text = "Total Current Stock"
        '
        'AvailableGroupStockMenu
        '
        Me.AvailableGroupStockMenu.Name = "AvailableGroupStockMenu"
        Me.AvailableGroupStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.AvailableGroupStockMenu.Text = "Available Group Stock"
        '
        'AvailableBatchStockMenu
        '
        Me.AvailableBatchStockMenu.Name = "AvailableBatchStockMenu"
        Me.AvailableBatchStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.AvailableBatchStockMenu.Text = "Available Batch Stock"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(292, 6)
        '
        'WholeTotalStockMenu
        '
        Me.WholeTotalStockMenu.Name = "WholeTotalStockMenu"
        Me.WholeTotalStockMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.WholeTotalStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.WholeTotalStockMenu.Text = "Whole Stocks "
        '
        'WholeGroupStockMenu
        '
        Me.WholeGroupStockMenu.Name = "WholeGroupStockMenu"
        Me.WholeGroupStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.WholeGroupStockMenu.Text = "Whole Group Stock"
        '
        'WholeBatchStockMenu
        '
        Me.WholeBatchStockMenu.Name = "WholeBatchStockMenu"
        Me.WholeBatchStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.WholeBatchStockMenu.Text = "Whole Batch Stock"
        '
        'ToolStripSeparator56
        '
        Me.ToolStripSeparator56.Name = "ToolStripSeparator56"
        Me.ToolStripSeparator56.Size = New System.Drawing.Size(292, 6)
        '
        'ValuationTotalStockMenu
        '
        Me.ValuationTotalStockMenu.Name = "ValuationTotalStockMenu"
        Me.ValuationTotalStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.ValuationTotalStockMenu.Text = "Valuation Total Stock"
        '
        'ValuationGroupStockMenu
        '
        Me.ValuationGroupStockMenu.Name = "ValuationGroupStockMenu"
        Me.ValuationGroupStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.ValuationGroupStockMenu.Text = "Valuation Group Stock"
        '
        'ValuationBatchStockMenu
        '
        Me.ValuationBatchStockMenu.Name = "ValuationBatchStockMenu"
        Me.ValuationBatchStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.ValuationBatchStockMenu.Text = "Valuation Batch Stock"
        '
        'ValuationTaxStockMenu
        '
        Me.ValuationTaxStockMenu.Name = "ValuationTaxStockMenu"
        Me.ValuationTaxStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.ValuationTaxStockMenu.Text = "Valuation Tax Stock"
        '
        'ToolStripSeparator55
        '
        Me.ToolStripSeparator55.Name = "ToolStripSeparator55"
        Me.ToolStripSeparator55.Size = New System.Drawing.Size(292, 6)
        '
        'MinimumTotalStockMenu
        '
        Me.MinimumTotalStockMenu.Name = "MinimumTotalStockMenu"
        Me.MinimumTotalStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.MinimumTotalStockMenu.Text = "Minimum Level Stock"
        '
        'MaximumTotalStockMenu
        '
        Me.MaximumTotalStockMenu.Name = "MaximumTotalStockMenu"
        Me.MaximumTotalStockMenu.Size = New System.Drawing.Size(295, 28)
        Me.MaximumTotalStockMenu.Text = "Maximum Level Stock"
        '
        'menuStockComparisonEVSANO
        '
        Me.menuStockComparisonEVSANO.Name = "menuStockComparisonEVSANO"
        Me.menuStockComparisonEVSANO.Size = New System.Drawing.Size(295, 28)
        Me.menuStockComparisonEVSANO.Text = "Stock Comparison: IEMS"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(292, 6)
        '
        'menuPartyTransactions
        '
        Me.menuPartyTransactions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPartyTransactionInvoice, Me.menuPartyTransactionChallan})
        Me.menuPartyTransactions.Name = "menuPartyTransactions"
        Me.menuPartyTransactions.Size = New System.Drawing.Size(295, 28)
        Me.menuPartyTransactions.Text = "Party Transaction"
        '
        'menuPartyTransactionInvoice
        '
        Me.menuPartyTransactionInvoice.Name = "menuPartyTransactionInvoice"
        Me.menuPartyTransactionInvoice.Size = New System.Drawing.Size(165, 28)
        Me.menuPartyTransactionInvoice.Text = "Invoice"
        '
        'menuPartyTransactionChallan
        '
        Me.menuPartyTransactionChallan.Name = "menuPartyTransactionChallan"
        Me.menuPartyTransactionChallan.Size = New System.Drawing.Size(165, 28)
        Me.menuPartyTransactionChallan.Text = "Challans"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(292, 6)
        '
        'menuInventoryBooks
        '
        Me.menuInventoryBooks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesBookInventoryMenu, Me.PurchaseBookInventoryMenu, Me.SalesReturnBookToolStripMenuItem, Me.PrchaseReturnBookToolStripMenuItem, Me.ToolStripMenuItem2, Me.SalesReturnWSBookToolStripMenuItem, Me.PurchaseReturnWSBookToolStripMenuItem, Me.ReplacementBookToolStripMenuItem, Me.ReplacementReceiveBookToolStripMenuItem, Me.OtherIssueInventoryMenu, Me.OtherReceiveInventoryMenu})
        Me.menuInventoryBooks.Name = "menuInventoryBooks"
        Me.menuInventoryBooks.Size = New System.Drawing.Size(295, 28)
        Me.menuInventoryBooks.Text = "Inventory Books"
        '
        'SalesBookInventoryMenu
        '
        Me.SalesBookInventoryMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesInvoiceInventoryMenu, Me.SalesChallanInventoryMenu})
        Me.SalesBookInventoryMenu.Name = "SalesBookInventoryMenu"
        Me.SalesBookInventoryMenu.Size = New System.Drawing.Size(318, 28)
        Me.SalesBookInventoryMenu.Text = "Sales Book"
        '
        'SalesInvoiceInventoryMenu
        '
        Me.SalesInvoiceInventoryMenu.Name = "SalesInvoiceInventoryMenu"
        Me.SalesInvoiceInventoryMenu.Size = New System.Drawing.Size(157, 28)
        Me.SalesInvoiceInventoryMenu.Text = "Invoice"
        '
        'SalesChallanInventoryMenu
        '
        Me.SalesChallanInventoryMenu.Name = "SalesChallanInventoryMenu"
        Me.SalesChallanInventoryMenu.Size = New System.Drawing.Size(157, 28)
        Me.SalesChallanInventoryMenu.Text = "Challan"
        '
        'PurchaseBookInventoryMenu
        '
        Me.PurchaseBookInventoryMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurchaseInvoiceInventoryMenu, Me.PurchaseChallanInventoryMenu})
        Me.PurchaseBookInventoryMenu.Name = "PurchaseBookInventoryMenu"
        Me.PurchaseBookInventoryMenu.Size = New System.Drawing.Size(318, 28)
        Me.PurchaseBookInventoryMenu.Text = "Purchase Book"
        '
        'PurchaseInvoiceInventoryMenu
        '
        Me.PurchaseInvoiceInventoryMenu.Name = "PurchaseInvoiceInventoryMenu"
        Me.PurchaseInvoiceInventoryMenu.Size = New System.Drawing.Size(157, 28)
        Me.PurchaseInvoiceInventoryMenu.Text = "Invoice"
        '
        'PurchaseChallanInventoryMenu
        '
        Me.PurchaseChallanInventoryMenu.Name = "PurchaseChallanInventoryMenu"
        Me.PurchaseChallanInventoryMenu.Size = New System.Drawing.Size(157, 28)
        Me.PurchaseChallanInventoryMenu.Text = "Challan"
        '
        'SalesReturnBookToolStripMenuItem
        '
        Me.SalesReturnBookToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesCreditNoteInventoryMenu, Me.SalesCreditNoteChallanInventoryMenu})
        Me.SalesReturnBookToolStripMenuItem.Name = "SalesReturnBookToolStripMenuItem"
        Me.SalesReturnBookToolStripMenuItem.Size = New System.Drawing.Size(318, 28)
        Me.SalesReturnBookToolStripMenuItem.Text = "Sales Return Book"
        '
        'SalesCreditNoteInventoryMenu
        '
        Me.SalesCreditNoteInventoryMenu.Name = "SalesCreditNoteInventoryMenu"
        Me.SalesCreditNoteInventoryMenu.Size = New System.Drawing.Size(191, 28)
        Me.SalesCreditNoteInventoryMenu.Text = "Credit Note"
        '
        'SalesCreditNoteChallanInventoryMenu
        '
        Me.SalesCreditNoteChallanInventoryMenu.Name = "SalesCreditNoteChallanInventoryMenu"
        Me.SalesCreditNoteChallanInventoryMenu.Size = New System.Drawing.Size(191, 28)
        Me.SalesCreditNoteChallanInventoryMenu.Text = "Challan"
        '
        'PrchaseReturnBookToolStripMenuItem
        '
        Me.PrchaseReturnBookToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurchaseDebitNoteInventoryMenu, Me.PurchaseDebitNoteChallanInventoryMenu})
        Me.PrchaseReturnBookToolStripMenuItem.Name = "PrchaseReturnBookToolStripMenuItem"
        Me.PrchaseReturnBookToolStripMenuItem.Size = New System.Drawing.Size(318, 28)
        Me.PrchaseReturnBookToolStripMenuItem.Text = "Purchase Return Book"
        '
        'PurchaseDebitNoteInventoryMenu
        '
        Me.PurchaseDebitNoteInventoryMenu.Name = "PurchaseDebitNoteInventoryMenu"
        Me.PurchaseDebitNoteInventoryMenu.Size = New System.Drawing.Size(185, 28)
        Me.PurchaseDebitNoteInventoryMenu.Text = "Debit Note"
        '
        'PurchaseDebitNoteChallanInventoryMenu
        '
        Me.PurchaseDebitNoteChallanInventoryMenu.Name = "PurchaseDebitNoteChallanInventoryMenu"
        Me.PurchaseDebitNoteChallanInventoryMenu.Size = New System.Drawing.Size(185, 28)
        Me.PurchaseDebitNoteChallanInventoryMenu.Text = "Challan"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(318, 28)
        Me.ToolStripMenuItem2.Text = "Sales Return W/S Book"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(191, 28)
        Me.ToolStripMenuItem3.Text = "Credit Note"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(191, 28)
        Me.ToolStripMenuItem4.Text = "Challan"
        '
        'SalesReturnWSBookToolStripMenuItem
        '
        Me.SalesReturnWSBookToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesWasteInventoryMenu, Me.SalesWasteChallanInventoryMenu})
        Me.SalesReturnWSBookToolStripMenuItem.Name = "SalesReturnWSBookToolStripMenuItem"
        Me.SalesReturnWSBookToolStripMenuItem.Size = New System.Drawing.Size(318, 28)
        Me.SalesReturnWSBookToolStripMenuItem.Text = "Sales Return W/S Book"
        '
        'SalesWasteInventoryMenu
        '
        Me.SalesWasteInventoryMenu.Name = "SalesWasteInventoryMenu"
        Me.SalesWasteInventoryMenu.Size = New System.Drawing.Size(191, 28)
        Me.SalesWasteInventoryMenu.Text = "Credit Note"
        '
        'SalesWasteChallanInventoryMenu
        '
        Me.SalesWasteChallanInventoryMenu.Name = "SalesWasteChallanInventoryMenu"
        Me.SalesWasteChallanInventoryMenu.Size = New System.Drawing.Size(191, 28)
        Me.SalesWasteChallanInventoryMenu.Text = "Challan"
        '
        'PurchaseReturnWSBookToolStripMenuItem
        '
        Me.PurchaseReturnWSBookToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurchaseWasteInventoryMenu, Me.PurchaseWasteChallanInventoryMenu})
        Me.PurchaseReturnWSBookToolStripMenuItem.Name = "PurchaseReturnWSBookToolStripMenuItem"
        Me.PurchaseReturnWSBookToolStripMenuItem.Size = New System.Drawing.Size(318, 28)
        Me.PurchaseReturnWSBookToolStripMenuItem.Text = "Purchase Return W/S Book"
        '
        'PurchaseWasteInventoryMenu
        '
        Me.PurchaseWasteInventoryMenu.Name = "PurchaseWasteInventoryMenu"
        Me.PurchaseWasteInventoryMenu.Size = New System.Drawing.Size(185, 28)
        Me.PurchaseWasteInventoryMenu.Text = "Debit Note"
        '
        'PurchaseWasteChallanInventoryMenu
        '
        Me.PurchaseWasteChallanInventoryMenu.Name = "PurchaseWasteChallanInventoryMenu"
        Me.PurchaseWasteChallanInventoryMenu.Size = New System.Drawing.Size(185, 28)
        Me.PurchaseWasteChallanInventoryMenu.Text = "Challan"
        '
        'ReplacementBookToolStripMenuItem
        '
        Me.ReplacementBookToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReplaceIssueInventoryMenu, Me.ReplaceIssueChallanInventoryMenu})
        Me.ReplacementBookToolStripMenuItem.Name = "ReplacementBookToolStripMenuItem"
        Me.ReplacementBookToolStripMenuItem.Size = New System.Drawing.Size(318, 28)
        Me.ReplacementBookToolStripMenuItem.Text = "Replacement Issue Book"
        '
        'ReplaceIssueInventoryMenu
        '
        Me.ReplaceIssueInventoryMenu.Name = "ReplaceIssueInventoryMenu"
        Me.ReplaceIssueInventoryMenu.Size = New System.Drawing.Size(185, 28)
        Me.ReplaceIssueInventoryMenu.Text = "Debit Note"
        '
        'ReplaceIssueChallanInventoryMenu
        '
        Me.ReplaceIssueChallanInventoryMenu.Name = "ReplaceIssueChallanInventoryMenu"
        Me.ReplaceIssueChallanInventoryMenu.Size = New System.Drawing.Size(185, 28)
        Me.ReplaceIssueChallanInventoryMenu.Text = "Challan"
        '
        'ReplacementReceiveBookToolStripMenuItem
        '
        Me.ReplacementReceiveBookToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReplaceReceiveInventoryMenu, Me.ReplaceReceiveChallanInventoryMenu})
        Me.ReplacementReceiveBookToolStripMenuItem.Name = "ReplacementReceiveBookToolStripMenuItem"
        Me.ReplacementReceiveBookToolStripMenuItem.Size = New System.Drawing.Size(318, 28)
        Me.ReplacementReceiveBookToolStripMenuItem.Text = "Replacement Receive Book"
        '
        'ReplaceReceiveInventoryMenu
        '
        Me.ReplaceReceiveInventoryMenu.Name = "ReplaceReceiveInventoryMenu"
        Me.ReplaceReceiveInventoryMenu.Size = New System.Drawing.Size(191, 28)
        Me.ReplaceReceiveInventoryMenu.Text = "Credit Note"
        '
        'ReplaceReceiveChallanInventoryMenu
        '
        Me.ReplaceReceiveChallanInventoryMenu.Name = "ReplaceReceiveChallanInventoryMenu"
        Me.ReplaceReceiveChallanInventoryMenu.Size = New System.Drawing.Size(191, 28)
        Me.ReplaceReceiveChallanInventoryMenu.Text = "Challan"
        '
        'OtherIssueInventoryMenu
        '
        Me.OtherIssueInventoryMenu.Name = "OtherIssueInventoryMenu"
        Me.OtherIssueInventoryMenu.Size = New System.Drawing.Size(318, 28)
        Me.OtherIssueInventoryMenu.Text = "Other Issue Book"
        '
        'OtherReceiveInventoryMenu
        '
        Me.OtherReceiveInventoryMenu.Name = "OtherReceiveInventoryMenu"
        Me.OtherReceiveInventoryMenu.Size = New System.Drawing.Size(318, 28)
        Me.OtherReceiveInventoryMenu.Text = "Other Receive Book"
        '
        'menuBarCode
        '
        Me.menuBarCode.Name = "menuBarCode"
        Me.menuBarCode.Size = New System.Drawing.Size(295, 28)
        Me.menuBarCode.Text = "BarCode"
        '
        'menuOrderForm
        '
        Me.menuOrderForm.Name = "menuOrderForm"
        Me.menuOrderForm.Size = New System.Drawing.Size(295, 28)
        Me.menuOrderForm.Text = "Order Form"
        '
        'menuPowerConvertion
        '
        Me.menuPowerConvertion.Name = "menuPowerConvertion"
        Me.menuPowerConvertion.Size = New System.Drawing.Size(295, 28)
        Me.menuPowerConvertion.Text = "Power Conversion"
        '
        'DailyAnalysisMenu
        '
        Me.DailyAnalysisMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDailySalesReports, Me.menuDailyPurchaseReports, Me.menuDailyWorking, Me.menuDailyInventoryReports, Me.ToolStripSeparator47, Me.menuGpAnalysis, Me.menuGpAnalysisCompany, Me.ToolStripSeparator22, Me.menuPartyNotVisited, Me.ToolStripSeparator31, Me.menuDailyOtherReports, Me.ToolStripSeparator38, Me.menuWineReports, Me.ToolStripMenuItem5})
        Me.DailyAnalysisMenu.Name = "DailyAnalysisMenu"
        Me.DailyAnalysisMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.DailyAnalysisMenu.Size = New System.Drawing.Size(140, 28)
        Me.DailyAnalysisMenu.Text = "Dai&Ly Analysis"
        '
        'menuDailySalesReports
        '
        Me.menuDailySalesReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DailyAnalysisDoctorSalesStatementMenu, Me.DailyAnalysisDoctorSalesSummaryMenu, Me.DailyAnalysisDoctorGroupSummaryMenu, Me.DailyAnalysisDoctorProductSummaryMenu, Me.DailyAnalysisDoctorGPreportMenu, Me.separatorDcotor, Me.DailyAnalysisPatientStatementMenu, Me.DailyAnalysisPatientSummaryMenu, Me.DailyAnalysisPatientGroupSummaryMenu, Me.DailyAnalysisPatientProductSummaryMenu, Me.separatorPatient, Me.menuMrSalesStatement, Me.menuMrSalesSummary, Me.menuMrSalesGroupSummary, Me.menuMrSalesProductSummary, Me.ToolStripSeparator3, Me.menuPartySalesStatement, Me.menuPartySalesSummary, Me.menuPartyGroupSalesSummary, Me.menuPartyProductSalesSummary, Me.menuPartyProductSalesStatement, Me.menuPartySalesStatementType2, Me.ToolStripSeparator4, Me.menuGroupSalesSummary, Me.menuSubGroupSalesSummary, Me.menuGroupSalManSalesSummary, Me.menuGroupPartySalesSummary, Me.menuGroupProductSalesSummary, Me.menuProductPartySummary, Me.menuProductPartyStatement, Me.menuProductSalesSummary, Me.menuRateDifferenceSalesReport, Me.ToolStripSeparator24, Me.menuDaySalesSummary, Me.menuMonthlySalesSummary, Me.menuBillWiseSalesStatement, Me.ToolStripSeparator34, Me.DailySalesDiscountReports, Me.ToolStripSeparator25, Me.menuClaimIssueStatement, Me.menuClaimReceiveStatement, Me.menuClaimDiffSummary, Me.ToolStripMenuItem1})
        Me.menuDailySalesReports.Name = "menuDailySalesReports"
        Me.menuDailySalesReports.Size = New System.Drawing.Size(322, 28)
        Me.menuDailySalesReports.Text = "Sales Analysis"
        '
        'DailyAnalysisDoctorSalesStatementMenu
        '
        Me.DailyAnalysisDoctorSalesStatementMenu.Name = "DailyAnalysisDoctorSalesStatementMenu"
        Me.DailyAnalysisDoctorSalesStatementMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisDoctorSalesStatementMenu.Text = "Doctor Sales Statement"
        '
        'DailyAnalysisDoctorSalesSummaryMenu
        '
        Me.DailyAnalysisDoctorSalesSummaryMenu.Name = "DailyAnalysisDoctorSalesSummaryMenu"
        Me.DailyAnalysisDoctorSalesSummaryMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisDoctorSalesSummaryMenu.Text = "Doctor Sales Summary"
        '
        'DailyAnalysisDoctorGroupSummaryMenu
        '
        Me.DailyAnalysisDoctorGroupSummaryMenu.Name = "DailyAnalysisDoctorGroupSummaryMenu"
        Me.DailyAnalysisDoctorGroupSummaryMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisDoctorGroupSummaryMenu.Text = "Doctor Group wise Summary"
        '
        'DailyAnalysisDoctorProductSummaryMenu
        '
        Me.DailyAnalysisDoctorProductSummaryMenu.Name = "DailyAnalysisDoctorProductSummaryMenu"
        Me.DailyAnalysisDoctorProductSummaryMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisDoctorProductSummaryMenu.Text = "Doctor Product wise Summary"
        '
        'DailyAnalysisDoctorGPreportMenu
        '
        Me.DailyAnalysisDoctorGPreportMenu.Name = "DailyAnalysisDoctorGPreportMenu"
        Me.DailyAnalysisDoctorGPreportMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisDoctorGPreportMenu.Text = "Doctor wise GP Report "
        '
        'separatorDcotor
        '
        Me.separatorDcotor.Name = "separatorDcotor"
        Me.separatorDcotor.Size = New System.Drawing.Size(378, 6)
        '
        'DailyAnalysisPatientStatementMenu
        '
        Me.DailyAnalysisPatientStatementMenu.Name = "DailyAnalysisPatientStatementMenu"
        Me.DailyAnalysisPatientStatementMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisPatientStatementMenu.Text = "Patient Statement"
        '
        'DailyAnalysisPatientSummaryMenu
        '
        Me.DailyAnalysisPatientSummaryMenu.Name = "DailyAnalysisPatientSummaryMenu"
        Me.DailyAnalysisPatientSummaryMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisPatientSummaryMenu.Text = "Patient Summary"
        '
        'DailyAnalysisPatientGroupSummaryMenu
        '
        Me.DailyAnalysisPatientGroupSummaryMenu.Name = "DailyAnalysisPatientGroupSummaryMenu"
        Me.DailyAnalysisPatientGroupSummaryMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisPatientGroupSummaryMenu.Text = "Patient Group wise Summary"
        '
        'DailyAnalysisPatientProductSummaryMenu
        '
        Me.DailyAnalysisPatientProductSummaryMenu.Name = "DailyAnalysisPatientProductSummaryMenu"
        Me.DailyAnalysisPatientProductSummaryMenu.Size = New System.Drawing.Size(381, 28)
        Me.DailyAnalysisPatientProductSummaryMenu.Text = "Patient Product wise Sumary "
        '
        'separatorPatient
        '
        Me.separatorPatient.Name = "separatorPatient"
        Me.separatorPatient.Size = New System.Drawing.Size(378, 6)
        '
        'menuMrSalesStatement
        '
        Me.menuMrSalesStatement.Name = "menuMrSalesStatement"
        Me.menuMrSalesStatement.Size = New System.Drawing.Size(381, 28)
        Me.menuMrSalesStatement.Text = "SAL.MAN Sales Statement"
        '
        'menuMrSalesSummary
        '
        Me.menuMrSalesSummary.Name = "menuMrSalesSummary"
        Me.menuMrSalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuMrSalesSummary.Text = "SAL.MAN Sales Summary"
        '
        'menuMrSalesGroupSummary
        '
        Me.menuMrSalesGroupSummary.Name = "menuMrSalesGroupSummary"
        Me.menuMrSalesGroupSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuMrSalesGroupSummary.Text = "SAL.MAN / GROUP wise Summary"
        '
        'menuMrSalesProductSummary
        '
        Me.menuMrSalesProductSummary.Name = "menuMrSalesProductSummary"
        Me.menuMrSalesProductSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuMrSalesProductSummary.Text = "SAL.MAN / Product wise Summary"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(378, 6)
        '
        'menuPartySalesStatement
        '
        Me.menuPartySalesStatement.Name = "menuPartySalesStatement"
        Me.menuPartySalesStatement.Size = New System.Drawing.Size(381, 28)
        Me.menuPartySalesStatement.Text = "Party Sales Statement"
        '
        'menuPartySalesSummary
        '
        Me.menuPartySalesSummary.Name = "menuPartySalesSummary"
        Me.menuPartySalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuPartySalesSummary.Text = "Party Sales Summary"
        '
        'menuPartyGroupSalesSummary
        '
        Me.menuPartyGroupSalesSummary.Name = "menuPartyGroupSalesSummary"
        Me.menuPartyGroupSalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuPartyGroupSalesSummary.Text = "Party / Group Sales Summary"
        '
        'menuPartyProductSalesSummary
        '
        Me.menuPartyProductSalesSummary.Name = "menuPartyProductSalesSummary"
        Me.menuPartyProductSalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuPartyProductSalesSummary.Text = "Party / Product Sales Summary"
        '
        'menuPartyProductSalesStatement
        '
        Me.menuPartyProductSalesStatement.Name = "menuPartyProductSalesStatement"
        Me.menuPartyProductSalesStatement.Size = New System.Drawing.Size(381, 28)
        Me.menuPartyProductSalesStatement.Text = "Party / Product Sales Statement"
        '
        'menuPartySalesStatementType2
        '
        Me.menuPartySalesStatementType2.Name = "menuPartySalesStatementType2"
        Me.menuPartySalesStatementType2.Size = New System.Drawing.Size(381, 28)
        Me.menuPartySalesStatementType2.Text = "Party Statement Type 2"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(378, 6)
        '
        'menuGroupSalesSummary
        '
        Me.menuGroupSalesSummary.Name = "menuGroupSalesSummary"
        Me.menuGroupSalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuGroupSalesSummary.Text = "Group Sales Summary"
        '
        'menuSubGroupSalesSummary
        '
        Me.menuSubGroupSalesSummary.Name = "menuSubGroupSalesSummary"
        Me.menuSubGroupSalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuSubGroupSalesSummary.Text = "Sub Group Wise Sales Summary"
        '
        'menuGroupSalManSalesSummary
        '
        Me.menuGroupSalManSalesSummary.Name = "menuGroupSalManSalesSummary"
        Me.menuGroupSalManSalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuGroupSalManSalesSummary.Text = "Group / SAL.MAN Sales Saummary"
        '
        'menuGroupPartySalesSummary
        '
        Me.menuGroupPartySalesSummary.Name = "menuGroupPartySalesSummary"
        Me.menuGroupPartySalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuGroupPartySalesSummary.Text = "Group / Party Sales Summary"
        '
        'menuGroupProductSalesSummary
        '
        Me.menuGroupProductSalesSummary.Name = "menuGroupProductSalesSummary"
        Me.menuGroupProductSalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuGroupProductSalesSummary.Text = "Group / Product Sales Summary"
        '
        'menuProductPartySummary
        '
        Me.menuProductPartySummary.Name = "menuProductPartySummary"
        Me.menuProductPartySummary.Size = New System.Drawing.Size(381, 28)
        Me.menuProductPartySummary.Text = "Product / Party Summary"
        '
        'menuProductPartyStatement
        '
        Me.menuProductPartyStatement.Name = "menuProductPartyStatement"
        Me.menuProductPartyStatement.Size = New System.Drawing.Size(381, 28)
        Me.menuProductPartyStatement.Text = "Product / Party Statement"
        '
        'menuProductSalesSummary
        '
        Me.menuProductSalesSummary.Name = "menuProductSalesSummary"
        Me.menuProductSalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuProductSalesSummary.Text = "Product Sales Summary"
        '
        'menuRateDifferenceSalesReport
        '
        Me.menuRateDifferenceSalesReport.Name = "menuRateDifferenceSalesReport"
        Me.menuRateDifferenceSalesReport.Size = New System.Drawing.Size(381, 28)
        Me.menuRateDifferenceSalesReport.Text = "Rate Difference Report"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(378, 6)
        '
        'menuDaySalesSummary
        '
        Me.menuDaySalesSummary.Name = "menuDaySalesSummary"
        Me.menuDaySalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuDaySalesSummary.Text = "Day Sales Saummary"
        '
        'menuMonthlySalesSummary
        '
        Me.menuMonthlySalesSummary.Name = "menuMonthlySalesSummary"
        Me.menuMonthlySalesSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuMonthlySalesSummary.Text = "Monthly Sales Summary"
        '
        'menuBillWiseSalesStatement
        '
        Me.menuBillWiseSalesStatement.Name = "menuBillWiseSalesStatement"
        Me.menuBillWiseSalesStatement.Size = New System.Drawing.Size(381, 28)
        Me.menuBillWiseSalesStatement.Text = "Bill Wise Sales Statement"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(378, 6)
        '
        'DailySalesDiscountReports
        '
        Me.DailySalesDiscountReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDiscountItemSummary, Me.menuDiscountPartySummary, Me.menuDiscountBillStatement, Me.menuDisccountBillSummary, Me.MenuDisccountBillClubSummary})
        Me.DailySalesDiscountReports.Name = "DailySalesDiscountReports"
        Me.DailySalesDiscountReports.Size = New System.Drawing.Size(381, 28)
        Me.DailySalesDiscountReports.Text = "Discount Analysis"
        '
        'menuDiscountItemSummary
        '
        Me.menuDiscountItemSummary.Name = "menuDiscountItemSummary"
        Me.menuDiscountItemSummary.Size = New System.Drawing.Size(295, 28)
        Me.menuDiscountItemSummary.Text = "Item Wise Summary"
        '
        'menuDiscountPartySummary
        '
        Me.menuDiscountPartySummary.Name = "menuDiscountPartySummary"
        Me.menuDiscountPartySummary.Size = New System.Drawing.Size(295, 28)
        Me.menuDiscountPartySummary.Text = "Party Wise Summary"
        '
        'menuDiscountBillStatement
        '
        Me.menuDiscountBillStatement.Name = "menuDiscountBillStatement"
        Me.menuDiscountBillStatement.Size = New System.Drawing.Size(295, 28)
        Me.menuDiscountBillStatement.Text = "Bill Wise Statement"
        '
        'menuDisccountBillSummary
        '
        Me.menuDisccountBillSummary.Name = "menuDisccountBillSummary"
        Me.menuDisccountBillSummary.Size = New System.Drawing.Size(295, 28)
        Me.menuDisccountBillSummary.Text = "Bill Wise Summary"
        '
        'MenuDisccountBillClubSummary
        '
        Me.MenuDisccountBillClubSummary.Name = "MenuDisccountBillClubSummary"
        Me.MenuDisccountBillClubSummary.Size = New System.Drawing.Size(295, 28)
        Me.MenuDisccountBillClubSummary.Text = "Bill Wise Total Summary"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(378, 6)
        '
        'menuClaimIssueStatement
        '
        Me.menuClaimIssueStatement.Name = "menuClaimIssueStatement"
        Me.menuClaimIssueStatement.Size = New System.Drawing.Size(381, 28)
        Me.menuClaimIssueStatement.Text = "Claim Issue Statement"
        '
        'menuClaimReceiveStatement
        '
        Me.menuClaimReceiveStatement.Name = "menuClaimReceiveStatement"
        Me.menuClaimReceiveStatement.Size = New System.Drawing.Size(381, 28)
        Me.menuClaimReceiveStatement.Text = "Claim Receive Statement"
        '
        'menuClaimDiffSummary
        '
        Me.menuClaimDiffSummary.Name = "menuClaimDiffSummary"
        Me.menuClaimDiffSummary.Size = New System.Drawing.Size(381, 28)
        Me.menuClaimDiffSummary.Text = "Claim Difference Summary"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(381, 28)
        Me.ToolStripMenuItem1.Text = "Operator Wise Summary"
        '
        'menuDailyPurchaseReports
        '
        Me.menuDailyPurchaseReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSupplierStatement, Me.menuSupplierSummary, Me.menuSupplierGroupSummary, Me.menuSupplierProcudtSummary, Me.ToolStripSeparator26, Me.menuGroupPurchaseSummary, Me.menuGroupSupplierSummary, Me.menuGroupProductPurchaseSummary, Me.menuProductSupplierSummary, Me.MenuProductSupplierStatement, Me.ToolStripSeparator27, Me.menuDayPurchaseSummary, Me.menuMonthlyPurchaseSummary, Me.menuBillWisePurchaseStatement})
        Me.menuDailyPurchaseReports.Name = "menuDailyPurchaseReports"
        Me.menuDailyPurchaseReports.Size = New System.Drawing.Size(322, 28)
        Me.menuDailyPurchaseReports.Text = "Purchase Analysis"
        '
        'menuSupplierStatement
        '
        Me.menuSupplierStatement.Name = "menuSupplierStatement"
        Me.menuSupplierStatement.Size = New System.Drawing.Size(371, 28)
        Me.menuSupplierStatement.Text = "Supplier Statement"
        '
        'menuSupplierSummary
        '
        Me.menuSupplierSummary.Name = "menuSupplierSummary"
        Me.menuSupplierSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuSupplierSummary.Text = "Supplier Summary"
        '
        'menuSupplierGroupSummary
        '
        Me.menuSupplierGroupSummary.Name = "menuSupplierGroupSummary"
        Me.menuSupplierGroupSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuSupplierGroupSummary.Text = "Supplier / Group wise Summary"
        '
        'menuSupplierProcudtSummary
        '
        Me.menuSupplierProcudtSummary.Name = "menuSupplierProcudtSummary"
        Me.menuSupplierProcudtSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuSupplierProcudtSummary.Text = "Supplier / Product wise Summary"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(368, 6)
        '
        'menuGroupPurchaseSummary
        '
        Me.menuGroupPurchaseSummary.Name = "menuGroupPurchaseSummary"
        Me.menuGroupPurchaseSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuGroupPurchaseSummary.Text = "Group Summary"
        '
        'menuGroupSupplierSummary
        '
        Me.menuGroupSupplierSummary.Name = "menuGroupSupplierSummary"
        Me.menuGroupSupplierSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuGroupSupplierSummary.Text = "Group / Supplier Summary"
        '
        'menuGroupProductPurchaseSummary
        '
        Me.menuGroupProductPurchaseSummary.Name = "menuGroupProductPurchaseSummary"
        Me.menuGroupProductPurchaseSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuGroupProductPurchaseSummary.Text = "Group / Product Summary"
        '
        'menuProductSupplierSummary
        '
        Me.menuProductSupplierSummary.Name = "menuProductSupplierSummary"
        Me.menuProductSupplierSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuProductSupplierSummary.Text = "Product / Supplier Summary"
        '
        'MenuProductSupplierStatement
        '
        Me.MenuProductSupplierStatement.Name = "MenuProductSupplierStatement"
        Me.MenuProductSupplierStatement.Size = New System.Drawing.Size(371, 28)
        Me.MenuProductSupplierStatement.Text = "Product / Supplier Statement"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(368, 6)
        '
        'menuDayPurchaseSummary
        '
        Me.menuDayPurchaseSummary.Name = "menuDayPurchaseSummary"
        Me.menuDayPurchaseSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuDayPurchaseSummary.Text = "Day Wise Summary"
        '
        'menuMonthlyPurchaseSummary
        '
        Me.menuMonthlyPurchaseSummary.Name = "menuMonthlyPurchaseSummary"
        Me.menuMonthlyPurchaseSummary.Size = New System.Drawing.Size(371, 28)
        Me.menuMonthlyPurchaseSummary.Text = "Monthly Summary"
        '
        'menuBillWisePurchaseStatement
        '
        Me.menuBillWisePurchaseStatement.Name = "menuBillWisePurchaseStatement"
        Me.menuBillWisePurchaseStatement.Size = New System.Drawing.Size(371, 28)
        Me.menuBillWisePurchaseStatement.Text = "Bill Wise Statement"
        '
        'menuDailyWorking
        '
        Me.menuDailyWorking.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDayBookCash, Me.MenuDayWiseRatesPump, Me.menuMultiBillPrinting, Me.menuDispatchSummary, Me.ToolStripSeparator28, Me.menuStockSalesAnalysys, Me.menuSeconderySales, Me.menuStockSalesAnalysisDateWise, Me.ToolStripSeparator29, Me.menuPendingChallan, Me.menuChallanToBill})
        Me.menuDailyWorking.Name = "menuDailyWorking"
        Me.menuDailyWorking.Size = New System.Drawing.Size(322, 28)
        Me.menuDailyWorking.Text = "Daily Working"
        '
        'menuDayBookCash
        '
        Me.menuDayBookCash.Name = "menuDayBookCash"
        Me.menuDayBookCash.Size = New System.Drawing.Size(385, 28)
        Me.menuDayBookCash.Text = "Day Book"
        '
        'MenuDayWiseRatesPump
        '
        Me.MenuDayWiseRatesPump.Name = "MenuDayWiseRatesPump"
        Me.MenuDayWiseRatesPump.Size = New System.Drawing.Size(385, 28)
        Me.MenuDayWiseRatesPump.Text = "Day Wise Rates"
        '
        'menuMultiBillPrinting
        '
        Me.menuMultiBillPrinting.Name = "menuMultiBillPrinting"
        Me.menuMultiBillPrinting.Size = New System.Drawing.Size(385, 28)
        Me.menuMultiBillPrinting.Text = "Multi Bill / Challan Printing"
        '
        'menuDispatchSummary
        '
        Me.menuDispatchSummary.Name = "menuDispatchSummary"
        Me.menuDispatchSummary.Size = New System.Drawing.Size(385, 28)
        Me.menuDispatchSummary.Text = "Dispatch Summary"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(382, 6)
        '
        'menuStockSalesAnalysys
        '
        Me.menuStockSalesAnalysys.Name = "menuStockSalesAnalysys"
        Me.menuStockSalesAnalysys.Size = New System.Drawing.Size(385, 28)
        Me.menuStockSalesAnalysys.Text = "Stock and Sales Analysis"
        '
        'menuSeconderySales
        '
        Me.menuSeconderySales.Name = "menuSeconderySales"
        Me.menuSeconderySales.Size = New System.Drawing.Size(385, 28)
        Me.menuSeconderySales.Text = "Bill / Product Secondery Sales"
        '
        'menuStockSalesAnalysisDateWise
        '
        Me.menuStockSalesAnalysisDateWise.Name = "menuStockSalesAnalysisDateWise"
        Me.menuStockSalesAnalysisDateWise.Size = New System.Drawing.Size(385, 28)
        Me.menuStockSalesAnalysisDateWise.Text = "Stock and Sales Analysis Date Wise"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(382, 6)
        '
        'menuPendingChallan
        '
        Me.menuPendingChallan.Name = "menuPendingChallan"
        Me.menuPendingChallan.Size = New System.Drawing.Size(385, 28)
        Me.menuPendingChallan.Text = "Pending Challans"
        '
        'menuChallanToBill
        '
        Me.menuChallanToBill.Name = "menuChallanToBill"
        Me.menuChallanToBill.Size = New System.Drawing.Size(385, 28)
        Me.menuChallanToBill.Text = "Challan To Bill Conversion"
        '
        'menuDailyInventoryReports
        '
        Me.menuDailyInventoryReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuTodayPurSaleStock, Me.ToolStripSeparator30, Me.menuNegativeStockReport, Me.menuDumpStockReport, Me.ToolStripSeparator45, Me.menuExpiryStockReport, Me.menuNarcoSchhReport})
        Me.menuDailyInventoryReports.Name = "menuDailyInventoryReports"
        Me.menuDailyInventoryReports.Size = New System.Drawing.Size(322, 28)
        Me.menuDailyInventoryReports.Text = "Inventory Reports"
        '
        'menuTodayPurSaleStock
        '
        Me.menuTodayPurSaleStock.Name = "menuTodayPurSaleStock"
        Me.menuTodayPurSaleStock.Size = New System.Drawing.Size(349, 28)
        Me.menuTodayPurSaleStock.Text = "Todays Purchase Sale Closing"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(346, 6)
        '
        'menuNegativeStockReport
        '
        Me.menuNegativeStockReport.Name = "menuNegativeStockReport"
        Me.menuNegativeStockReport.Size = New System.Drawing.Size(349, 28)
        Me.menuNegativeStockReport.Text = "Negative Stock Report"
        '
        'menuDumpStockReport
        '
        Me.menuDumpStockReport.Name = "menuDumpStockReport"
        Me.menuDumpStockReport.Size = New System.Drawing.Size(349, 28)
        Me.menuDumpStockReport.Text = "Dump Stock Report"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(346, 6)
        '
        'menuExpiryStockReport
        '
        Me.menuExpiryStockReport.Name = "menuExpiryStockReport"
        Me.menuExpiryStockReport.Size = New System.Drawing.Size(349, 28)
        Me.menuExpiryStockReport.Text = "Near Expiry Analysis"
        '
        'menuNarcoSchhReport
        '
        Me.menuNarcoSchhReport.Name = "menuNarcoSchhReport"
        Me.menuNarcoSchhReport.Size = New System.Drawing.Size(349, 28)
        Me.menuNarcoSchhReport.Text = "Schedule and Narcotics Report"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(319, 6)
        '
        'menuGpAnalysis
        '
        Me.menuGpAnalysis.Name = "menuGpAnalysis"
        Me.menuGpAnalysis.Size = New System.Drawing.Size(322, 28)
        Me.menuGpAnalysis.Text = "Gross Profit Analysis"
        '
        'menuGpAnalysisCompany
        '
        Me.menuGpAnalysisCompany.Name = "menuGpAnalysisCompany"
        Me.menuGpAnalysisCompany.Size = New System.Drawing.Size(322, 28)
        Me.menuGpAnalysisCompany.Text = "Company Wise Gross Profit"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(319, 6)
        '
        'menuPartyNotVisited
        '
        Me.menuPartyNotVisited.Name = "menuPartyNotVisited"
        Me.menuPartyNotVisited.Size = New System.Drawing.Size(322, 28)
        Me.menuPartyNotVisited.Text = "Party Not Visited (MIS)"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(319, 6)
        '
        'menuDailyOtherReports
        '
        Me.menuDailyOtherReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOtherLedgerListReport, Me.menuOtherSalManListReport, Me.menuOtherAreaListReport, Me.menuOtherRoutListReport, Me.menuOItherAcGroupListReport, Me.ToolStripSeparator39, Me.menuOtherItemListReport, Me.menuOtherGroupListReport})
        Me.menuDailyOtherReports.Name = "menuDailyOtherReports"
        Me.menuDailyOtherReports.Size = New System.Drawing.Size(322, 28)
        Me.menuDailyOtherReports.Text = "Other Reports"
        '
        'menuOtherLedgerListReport
        '
        Me.menuOtherLedgerListReport.Name = "menuOtherLedgerListReport"
        Me.menuOtherLedgerListReport.Size = New System.Drawing.Size(253, 28)
        Me.menuOtherLedgerListReport.Text = "Ledger List"
        '
        'menuOtherSalManListReport
        '
        Me.menuOtherSalManListReport.Name = "menuOtherSalManListReport"
        Me.menuOtherSalManListReport.Size = New System.Drawing.Size(253, 28)
        Me.menuOtherSalManListReport.Text = "Sales Man List"
        '
        'menuOtherAreaListReport
        '
        Me.menuOtherAreaListReport.Name = "menuOtherAreaListReport"
        Me.menuOtherAreaListReport.Size = New System.Drawing.Size(253, 28)
        Me.menuOtherAreaListReport.Text = "Area List"
        '
        'menuOtherRoutListReport
        '
        Me.menuOtherRoutListReport.Name = "menuOtherRoutListReport"
        Me.menuOtherRoutListReport.Size = New System.Drawing.Size(253, 28)
        Me.menuOtherRoutListReport.Text = "Rout List"
        '
        'menuOItherAcGroupListReport
        '
        Me.menuOItherAcGroupListReport.Name = "menuOItherAcGroupListReport"
        Me.menuOItherAcGroupListReport.Size = New System.Drawing.Size(253, 28)
        Me.menuOItherAcGroupListReport.Text = "Account Group List"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(250, 6)
        '
        'menuOtherItemListReport
        '
        Me.menuOtherItemListReport.Name = "menuOtherItemListReport"
        Me.menuOtherItemListReport.Size = New System.Drawing.Size(253, 28)
        Me.menuOtherItemListReport.Text = "Item List"
        '
        'menuOtherGroupListReport
        '
        Me.menuOtherGroupListReport.Name = "menuOtherGroupListReport"
        Me.menuOtherGroupListReport.Size = New System.Drawing.Size(253, 28)
        Me.menuOtherGroupListReport.Text = "Group List"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(319, 6)
        '
        'menuWineReports
        '
        Me.menuWineReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuParchaReport, Me.MenuLiftingReport, Me.menuWineRDReport, Me.menuWineDiscountReport, Me.ToolStripSeparator93, Me.MenuUpdateMRPfromEVSANO, Me.MenuCopyRatesFromOtherBranch, Me.ToolStripSeparator88, Me.menuImportPriceListEVSANO, Me.menuImportPurchaseEVSANO})
        Me.menuWineReports.Name = "menuWineReports"
        Me.menuWineReports.Size = New System.Drawing.Size(322, 28)
        Me.menuWineReports.Text = "Wine Reports"
        '
        'menuParchaReport
        '
        Me.menuParchaReport.Name = "menuParchaReport"
        Me.menuParchaReport.Size = New System.Drawing.Size(425, 28)
        Me.menuParchaReport.Text = "Parcha Report"
        '
        'MenuLiftingReport
        '
        Me.MenuLiftingReport.Name = "MenuLiftingReport"
        Me.MenuLiftingReport.Size = New System.Drawing.Size(425, 28)
        Me.MenuLiftingReport.Text = "Lifting Report"
        '
        'menuWineRDReport
        '
        Me.menuWineRDReport.Name = "menuWineRDReport"
        Me.menuWineRDReport.Size = New System.Drawing.Size(425, 28)
        Me.menuWineRDReport.Text = "R.D. Report"
        '
        'menuWineDiscountReport
        '
        Me.menuWineDiscountReport.Name = "menuWineDiscountReport"
        Me.menuWineDiscountReport.Size = New System.Drawing.Size(425, 28)
        Me.menuWineDiscountReport.Text = "Discount Report"
        '
        'ToolStripSeparator93
        '
        Me.ToolStripSeparator93.Name = "ToolStripSeparator93"
        Me.ToolStripSeparator93.Size = New System.Drawing.Size(422, 6)
        '
        'MenuUpdateMRPfromEVSANO
        '
        Me.MenuUpdateMRPfromEVSANO.Name = "MenuUpdateMRPfromEVSANO"
        Me.MenuUpdateMRPfromEVSANO.Size = New System.Drawing.Size(425, 28)
        Me.MenuUpdateMRPfromEVSANO.Text = "Update MRP from: IEMS"
        '
        'ToolStripSeparator88
        '
        Me.ToolStripSeparator88.Name = "ToolStripSeparator88"
        Me.ToolStripSeparator88.Size = New System.Drawing.Size(422, 6)
        '
        'menuImportPriceListEVSANO
        '
        Me.menuImportPriceListEVSANO.Name = "menuImportPriceListEVSANO"
        Me.menuImportPriceListEVSANO.Size = New System.Drawing.Size(425, 28)
        Me.menuImportPriceListEVSANO.Text = "Import Price List: IEMS"
        '
        'menuImportPurchaseEVSANO
        '
        Me.menuImportPurchaseEVSANO.Name = "menuImportPurchaseEVSANO"
        Me.menuImportPurchaseEVSANO.Size = New System.Drawing.Size(425, 28)
        Me.menuImportPurchaseEVSANO.Text = "Import Purchase: IEMS"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuWelsaVelImport})
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(322, 28)
        Me.ToolStripMenuItem5.Text = "WelsaVel Imports"
        '
        'MenuWelsaVelImport
        '
        Me.MenuWelsaVelImport.Name = "MenuWelsaVelImport"
        Me.MenuWelsaVelImport.Size = New System.Drawing.Size(246, 28)
        Me.MenuWelsaVelImport.Text = "WelsaVel Import"
        '
        'menuReportManager
        '
        Me.menuReportManager.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSalesAnalysis, Me.menuPurhcaseReports, Me.menuInventoryReports, Me.menuAccountsReports, Me.menuLetters, Me.menuOtherReports})
        Me.menuReportManager.Name = "menuReportManager"
        Me.menuReportManager.Size = New System.Drawing.Size(89, 28)
        Me.menuReportManager.Text = "&Reports"
        '
        'menuSalesAnalysis
        '
        Me.menuSalesAnalysis.Name = "menuSalesAnalysis"
        Me.menuSalesAnalysis.Size = New System.Drawing.Size(349, 28)
        Me.menuSalesAnalysis.Text = "&Sales Reports and Analysis"
        '
        'menuPurhcaseReports
        '
        Me.menuPurhcaseReports.Name = "menuPurhcaseReports"
        Me.menuPurhcaseReports.Size = New System.Drawing.Size(349, 28)
        Me.menuPurhcaseReports.Text = "&Purchase Reports and Analysis"
        '
        'menuInventoryReports
        '
        Me.menuInventoryReports.Name = "menuInventoryReports"
        Me.menuInventoryReports.Size = New System.Drawing.Size(349, 28)
        Me.menuInventoryReports.Text = "&Inventory Reports"
        '
        'menuAccountsReports
        '
        Me.menuAccountsReports.Name = "menuAccountsReports"
        Me.menuAccountsReports.Size = New System.Drawing.Size(349, 28)
        Me.menuAccountsReports.Text = "&Accounts Reports"
        '
        'menuLetters
        '
        Me.menuLetters.Name = "menuLetters"
        Me.menuLetters.Size = New System.Drawing.Size(349, 28)
        Me.menuLetters.Text = "&General Letters"
        '
        'menuOtherReports
        '
        Me.menuOtherReports.Name = "menuOtherReports"
        Me.menuOtherReports.Size = New System.Drawing.Size(349, 28)
        Me.menuOtherReports.Text = "&Other Reports"
        '
        'hmssetup
        '
        Me.hmssetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuUpdationAccounts, Me.menuUpdationInventory, Me.menuBackupYear, Me.ToolStripSeparator65, Me.oper_name, Me.generaterollno, Me.shrt, Me.nothingtodo, Me.mnuSetupsChangemenustyle, Me.ToolStripSeparator23, Me.softcontrol, Me.menuUitilities, Me.ToolStripSeparator40, Me.menuManagementAnalysis, Me.menuMiscReport, Me.menuGSTloginSetups, Me.MenuPaymentMachines, Me.ToolStripSeparator64, Me.menuQrCodeSelector, Me.MenuWhatsAppBulk, Me.menuBulkSMS})
        Me.hmssetup.Name = "hmssetup"
        Me.hmssetup.Size = New System.Drawing.Size(82, 28)
        Me.hmssetup.Tag = "&Setups|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.hmssetup.Text = "Set&Ups"
        '
        'menuUpdationAccounts
        '
        Me.menuUpdationAccounts.Name = "menuUpdationAccounts"
        Me.menuUpdationAccounts.Size = New System.Drawing.Size(279, 28)
        Me.menuUpdationAccounts.Text = "Updation of Accounts"
        '
        'menuUpdationInventory
        '
        Me.menuUpdationInventory.Name = "menuUpdationInventory"
        Me.menuUpdationInventory.Size = New System.Drawing.Size(279, 28)
        Me.menuUpdationInventory.Text = "Updation of Inventory"
        '
        'menuBackupYear
        '
        Me.menuBackupYear.Name = "menuBackupYear"
        Me.menuBackupYear.Size = New System.Drawing.Size(279, 28)
        Me.menuBackupYear.Text = "Backup"
        '
        'ToolStripSeparator65
        '
        Me.ToolStripSeparator65.Name = "ToolStripSeparator65"
        Me.ToolStripSeparator65.Size = New System.Drawing.Size(276, 6)
        '
        'oper_name
        '
        Me.oper_name.Name = "oper_name"
        Me.oper_name.Size = New System.Drawing.Size(279, 28)
        Me.oper_name.Tag = "Operators|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.oper_name.Text = "Operators"
        '
        'generaterollno
        '
        Me.generaterollno.Name = "generaterollno"
        Me.generaterollno.Size = New System.Drawing.Size(279, 28)
        Me.generaterollno.Tag = "Generate Roll No.|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.generaterollno.Text = "Generate Roll No."
        '
        'shrt
        '
        Me.shrt.Name = "shrt"
        Me.shrt.Size = New System.Drawing.Size(279, 28)
        Me.shrt.Tag = "Shortcut Buttons|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.shrt.Text = "Shortcut Buttons"
        '
        'nothingtodo
        '
        Me.nothingtodo.Name = "nothingtodo"
        Me.nothingtodo.Size = New System.Drawing.Size(279, 28)
        Me.nothingtodo.Tag = "Nothing to Do|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.nothingtodo.Text = "Nothing to Do"
        '
        'mnuSetupsChangemenustyle
        '
        Me.mnuSetupsChangemenustyle.Name = "mnuSetupsChangemenustyle"
        Me.mnuSetupsChangemenustyle.Size = New System.Drawing.Size(279, 28)
        Me.mnuSetupsChangemenustyle.Tag = "Change Menu Style|#s_Key1|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.mnuSetupsChangemenustyle.Text = "Change Menu Style"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(276, 6)
        '
        'softcontrol
        '
        Me.softcontrol.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPrinterSetup, Me.menuControls, Me.menuFormats, Me.menuSMSsetups, Me.MenuWhatsAppTemplates, Me.ThemesMenu, Me.menuDataTransfer, Me.DirectCommandToolStripMenuItem, Me.ToolStripSeparator63, Me.menuConnectSync})
        Me.softcontrol.Name = "softcontrol"
        Me.softcontrol.Size = New System.Drawing.Size(279, 28)
        Me.softcontrol.Tag = "Software Control|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.softcontrol.Text = "Software Control"
        '
        'menuPrinterSetup
        '
        Me.menuPrinterSetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPrintSetupsforPrinting, Me.menuPrintSetupsforPDF})
        Me.menuPrinterSetup.Name = "menuPrinterSetup"
        Me.menuPrinterSetup.Size = New System.Drawing.Size(333, 28)
        Me.menuPrinterSetup.Text = "Printer Setups"
        '
        'menuPrintSetupsforPrinting
        '
        Me.menuPrintSetupsforPrinting.Name = "menuPrintSetupsforPrinting"
        Me.menuPrintSetupsforPrinting.Size = New System.Drawing.Size(296, 28)
        Me.menuPrintSetupsforPrinting.Text = "PRINTERS FOR PRINTING"
        '
        'menuPrintSetupsforPDF
        '
        Me.menuPrintSetupsforPDF.Name = "menuPrintSetupsforPDF"
        Me.menuPrintSetupsforPDF.Size = New System.Drawing.Size(296, 28)
        Me.menuPrintSetupsforPDF.Text = "PRINTER FOR PDF"
        '
        'menuControls
        '
        Me.menuControls.Name = "menuControls"
        Me.menuControls.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.menuControls.Size = New System.Drawing.Size(333, 28)
        Me.menuControls.Text = "Control's"
        '
        'menuFormats
        '
        Me.menuFormats.Name = "menuFormats"
        Me.menuFormats.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.menuFormats.Size = New System.Drawing.Size(333, 28)
        Me.menuFormats.Text = "Formats"
        '
        'menuSMSsetups
        '
        Me.menuSMSsetups.Name = "menuSMSsetups"
        Me.menuSMSsetups.Size = New System.Drawing.Size(333, 28)
        Me.menuSMSsetups.Text = "SMS Setups"
        '
        'MenuWhatsAppTemplates
        '
        Me.MenuWhatsAppTemplates.Name = "MenuWhatsAppTemplates"
        Me.MenuWhatsAppTemplates.Size = New System.Drawing.Size(333, 28)
        Me.MenuWhatsAppTemplates.Text = "WhatsApp Template Settings"
        '
        'ThemesMenu
        '
        Me.ThemesMenu.Name = "ThemesMenu"
        Me.ThemesMenu.Size = New System.Drawing.Size(333, 28)
        Me.ThemesMenu.Text = "Themes"
        '
        'menuDataTransfer
        '
        Me.menuDataTransfer.Name = "menuDataTransfer"
        Me.menuDataTransfer.Size = New System.Drawing.Size(333, 28)
        Me.menuDataTransfer.Text = "Import Data"
        '
        'DirectCommandToolStripMenuItem
        '
        Me.DirectCommandToolStripMenuItem.Name = "DirectCommandToolStripMenuItem"
        Me.DirectCommandToolStripMenuItem.Size = New System.Drawing.Size(333, 28)
        Me.DirectCommandToolStripMenuItem.Text = "Direct Command"
        '
        'ToolStripSeparator63
        '
        Me.ToolStripSeparator63.Name = "ToolStripSeparator63"
        Me.ToolStripSeparator63.Size = New System.Drawing.Size(330, 6)
        '
        'menuConnectSync
        '
        Me.menuConnectSync.Name = "menuConnectSync"
        Me.menuConnectSync.Size = New System.Drawing.Size(333, 28)
        Me.menuConnectSync.Text = "Connect && Sync"
        '
        'menuUitilities
        '
        Me.menuUitilities.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuMultiEditing, Me.ToolStripSeparator42, Me.menuMergeAccounts, Me.menuMergeInventory, Me.ToolStripSeparator37, Me.menuReUpdate, Me.menuWrongDate, Me.menuImportExport, Me.ToolStripSeparator43, Me.menuCarryBalance, Me.ToolStripSeparator58, Me.menuEntryDate, Me.MenuUploadDataToServer, Me.menuOnlineCustomerSetup, Me.menuOnlineSalesManSetup, Me.menuCustomerLoginDetails, Me.ToolStripSeparator60, Me.menuExportHO, Me.menuImportBO, Me.menuKitchenDisplay, Me.menuKitchenDisplayType2, Me.MenuAutoPrintKOTS, Me.menuImportSaleAutoMation, Me.menuImportSale, Me.menuImportPurchase, Me.MenuImportAccounts, Me.menuTokenDisplay, Me.menuBarStockDiplay, Me.menuConvertDatabase, Me.menuImportUploadWineStore, Me.MenuBillNotSaveInventory})
        Me.menuUitilities.Name = "menuUitilities"
        Me.menuUitilities.Size = New System.Drawing.Size(279, 28)
        Me.menuUitilities.Text = "Utilities"
        '
        'menuMultiEditing
        '
        Me.menuMultiEditing.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuMultiEditing_ItemMaster, Me.menuMultiEditing_ItemWiseCompany, Me.menuMultiEditing_ItemWiseCategary, Me.menuMultiEditing_SaltWiseSchedule, Me.menuMultiEditing_GSTHSN, Me.menuMultiEditing_ItemWisePacking, Me.menuMultiEditing_ItemWiseUnit, Me.ToolStripSeparator71, Me.menuReArrangeBillNo, Me.menuReArrangeVoucherNo, Me.ToolStripSeparator48, Me.menuEditOutStanding, Me.menuMultiEditing_PartyGSTIN})
        Me.menuMultiEditing.Name = "menuMultiEditing"
        Me.menuMultiEditing.Size = New System.Drawing.Size(343, 28)
        Me.menuMultiEditing.Text = "Multi Editing"
        '
        'menuMultiEditing_ItemMaster
        '
        Me.menuMultiEditing_ItemMaster.Name = "menuMultiEditing_ItemMaster"
        Me.menuMultiEditing_ItemMaster.Size = New System.Drawing.Size(361, 28)
        Me.menuMultiEditing_ItemMaster.Text = "Item Master Multi Editing"
        '
        'menuMultiEditing_ItemWiseCompany
        '
        Me.menuMultiEditing_ItemWiseCompany.Name = "menuMultiEditing_ItemWiseCompany"
        Me.menuMultiEditing_ItemWiseCompany.Size = New System.Drawing.Size(361, 28)
        Me.menuMultiEditing_ItemWiseCompany.Text = "Item Wise Company"
        '
        'menuMultiEditing_ItemWiseCategary
        '
        Me.menuMultiEditing_ItemWiseCategary.Name = "menuMultiEditing_ItemWiseCategary"
        Me.menuMultiEditing_ItemWiseCategary.Size = New System.Drawing.Size(361, 28)
        Me.menuMultiEditing_ItemWiseCategary.Text = "Item Wise Categary"
        '
        'menuMultiEditing_SaltWiseSchedule
        '
        Me.menuMultiEditing_SaltWiseSchedule.Name = "menuMultiEditing_SaltWiseSchedule"
        Me.menuMultiEditing_SaltWiseSchedule.Size = New System.Drawing.Size(361, 28)
        Me.menuMultiEditing_SaltWiseSchedule.Text = "Salt Multi Editing"
        '
        'menuMultiEditing_GSTHSN
        '
        Me.menuMultiEditing_GSTHSN.Name = "menuMultiEditing_GSTHSN"
        Me.menuMultiEditing_GSTHSN.Size = New System.Drawing.Size(361, 28)
        Me.menuMultiEditing_GSTHSN.Text = "Item Wise GST,HSN/SAC Editing"
        '
        'menuMultiEditing_ItemWisePacking
        '
        Me.menuMultiEditing_ItemWisePacking.Name = "menuMultiEditing_ItemWisePacking"
        Me.menuMultiEditing_ItemWisePacking.Size = New System.Drawing.Size(361, 28)
        Me.menuMultiEditing_ItemWisePacking.Text = "Items Packing Multi Editing"
        '
        'menuMultiEditing_ItemWiseUnit
        '
        Me.menuMultiEditing_ItemWiseUnit.Name = "menuMultiEditing_ItemWiseUnit"
        Me.menuMultiEditing_ItemWiseUnit.Size = New System.Drawing.Size(361, 28)
        Me.menuMultiEditing_ItemWiseUnit.Text = "Items Unit Multi Editing"
        '
        'ToolStripSeparator71
        '
        Me.ToolStripSeparator71.Name = "ToolStripSeparator71"
        Me.ToolStripSeparator71.Size = New System.Drawing.Size(358, 6)
        '
        'menuReArrangeBillNo
        '
        Me.menuReArrangeBillNo.Name = "menuReArrangeBillNo"
        Me.menuReArrangeBillNo.Size = New System.Drawing.Size(361, 28)
        Me.menuReArrangeBillNo.Text = "Re-Arrange Transaction Number"
        '
        'menuReArrangeVoucherNo
        '
        Me.menuReArrangeVoucherNo.Name = "menuReArrangeVoucherNo"
        Me.menuReArrangeVoucherNo.Size = New System.Drawing.Size(361, 28)
        Me.menuReArrangeVoucherNo.Text = "Re-Arrange Voucher Number"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(358, 6)
        '
        'menuEditOutStanding
        '
        Me.menuEditOutStanding.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEOSingleParty, Me.menuEOSundryDebtors, Me.menuEOSundryCreditors, Me.ToolStripSeparator49, Me.menuEOdeferecelistDebtors, Me.menuEOdeferecelistCreditors, Me.menuEOdeferecelistWholeParties})
        Me.menuEditOutStanding.Name = "menuEditOutStanding"
        Me.menuEditOutStanding.Size = New System.Drawing.Size(361, 28)
        Me.menuEditOutStanding.Text = "Edit OutStanding"
        '
        'menuEOSingleParty
        '
        Me.menuEOSingleParty.Name = "menuEOSingleParty"
        Me.menuEOSingleParty.Size = New System.Drawing.Size(411, 28)
        Me.menuEOSingleParty.Text = "Re-Adjust O/S of : Selected Party"
        '
        'menuEOSundryDebtors
        '
        Me.menuEOSundryDebtors.Name = "menuEOSundryDebtors"
        Me.menuEOSundryDebtors.Size = New System.Drawing.Size(411, 28)
        Me.menuEOSundryDebtors.Text = "Re-Adjust O/S of : Sundry Debtors"
        '
        'menuEOSundryCreditors
        '
        Me.menuEOSundryCreditors.Name = "menuEOSundryCreditors"
        Me.menuEOSundryCreditors.Size = New System.Drawing.Size(411, 28)
        Me.menuEOSundryCreditors.Text = "Re-Adjust O/S of : Sundry Creditors"
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(408, 6)
        '
        'menuEOdeferecelistDebtors
        '
        Me.menuEOdeferecelistDebtors.Name = "menuEOdeferecelistDebtors"
        Me.menuEOdeferecelistDebtors.Size = New System.Drawing.Size(411, 28)
        Me.menuEOdeferecelistDebtors.Text = "OutStanding Defrece List Of Debtors"
        '
        'menuEOdeferecelistCreditors
        '
        Me.menuEOdeferecelistCreditors.Name = "menuEOdeferecelistCreditors"
        Me.menuEOdeferecelistCreditors.Size = New System.Drawing.Size(411, 28)
        Me.menuEOdeferecelistCreditors.Text = "OutStanding Defrece List Of Creditors"
        '
        'menuEOdeferecelistWholeParties
        '
        Me.menuEOdeferecelistWholeParties.Name = "menuEOdeferecelistWholeParties"
        Me.menuEOdeferecelistWholeParties.Size = New System.Drawing.Size(411, 28)

    End Sub

End Class
