Partial Class mainform
    Inherits System.Windows.Forms.Form

    Friend WithEvents DgvUser As System.Windows.Forms.DataGridView
    Friend WithEvents colComp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator82 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuToolCalculationOptical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DailyAnalysisDoctorGPreportMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator83 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuNonStarterLoanList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLoanForeClosure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator84 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuLoanListForeClosure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator85 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuLoanPenaltyCharge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLoanPenaltyChargeList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImportSaleBRITANIA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEINVLoginSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator86 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuAccountsGSTReverseCharge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAccountsGSTReversal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTDSMonthlySummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator87 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuTCSMonthlySummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator88 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuImportPriceListEVSANO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImportPurchaseEVSANO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPriceDiffSale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPriceDiffSaleDebitNoteNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPriceDiffSaleCreditNoteNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator89 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuPriceDiffSaleDebitNoteModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPriceDiffSaleCreditNoteModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPriceDiffPurchase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPriceDiffPurchaseCreditNoteNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPriceDiffPurchaseDebitNoteNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator90 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuPriceDiffPurchaseCreditNoteModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPriceDiffPurchaseDebitNoteModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStockComparisonEVSANO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBillNotSaveProperItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents MenuImportAccounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportReceiptsExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportPaymentsExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImportJournalsExcel As System.Windows.Forms.ToolStripMenuItem
End Class
