Partial Class mainform
    Inherits System.Windows.Forms.Form

    Friend WithEvents SalesChallanInventoryMenu As ToolStripMenuItem
    Friend WithEvents PurchaseBookInventoryMenu As ToolStripMenuItem
    Friend WithEvents PurchaseInvoiceInventoryMenu As ToolStripMenuItem
    Friend WithEvents PurchaseChallanInventoryMenu As ToolStripMenuItem
    Friend WithEvents SalesReturnBookToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalesCreditNoteInventoryMenu As ToolStripMenuItem
    Friend WithEvents SalesCreditNoteChallanInventoryMenu As ToolStripMenuItem
    Friend WithEvents PrchaseReturnBookToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PurchaseDebitNoteInventoryMenu As ToolStripMenuItem
    Friend WithEvents PurchaseDebitNoteChallanInventoryMenu As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents SalesReturnWSBookToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalesWasteInventoryMenu As ToolStripMenuItem
    Friend WithEvents SalesWasteChallanInventoryMenu As ToolStripMenuItem
    Friend WithEvents PurchaseReturnWSBookToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PurchaseWasteInventoryMenu As ToolStripMenuItem
    Friend WithEvents PurchaseWasteChallanInventoryMenu As ToolStripMenuItem
    Friend WithEvents ReplacementBookToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReplaceIssueInventoryMenu As ToolStripMenuItem
    Friend WithEvents ReplaceIssueChallanInventoryMenu As ToolStripMenuItem
    Friend WithEvents ReplacementReceiveBookToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReplaceReceiveInventoryMenu As ToolStripMenuItem
    Friend WithEvents ReplaceReceiveChallanInventoryMenu As ToolStripMenuItem
    Friend WithEvents OtherIssueInventoryMenu As ToolStripMenuItem
    Friend WithEvents OtherReceiveInventoryMenu As ToolStripMenuItem
    Friend WithEvents AvailableTotalStockMenu As ToolStripMenuItem
    Friend WithEvents WholeBatchStockMenu As ToolStripMenuItem
    Friend WithEvents ValuationTotalStockMenu As ToolStripMenuItem
    Friend WithEvents WholeTotalStockMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator55 As ToolStripSeparator
    Friend WithEvents MinimumTotalStockMenu As ToolStripMenuItem
    Friend WithEvents MaximumTotalStockMenu As ToolStripMenuItem
    Friend WithEvents ValuationGroupStockMenu As ToolStripMenuItem
    Friend WithEvents ValuationBatchStockMenu As ToolStripMenuItem
    Friend WithEvents AvailableGroupStockMenu As ToolStripMenuItem
    Friend WithEvents AvailableBatchStockMenu As ToolStripMenuItem
    Friend WithEvents WholeGroupStockMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator56 As ToolStripSeparator
    Friend WithEvents menuSchoolBatchList As ToolStripMenuItem
    Friend WithEvents menuDiagnosis As ToolStripMenuItem
End Class
