Partial Class mainform
    Inherits System.Windows.Forms.Form

    Public WithEvents modifysalesmenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ModifySaleChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuPurchase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newPurchaseMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newPurchaseChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents modifyPurchaseMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyPurchasechallanMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menuSalesReturn As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newSalesReturnMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newSaleReturnChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ModifySalesReturnmenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifySaleReturnChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuPurchaseReturn As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newPurchReturnMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newPurchaseReturnChallan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyPurchReturnMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyPurchaseReturnChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuSaleReturnWaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newSaleReturnWasteMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newSaleReturnWasteChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifySaleReturnWasteMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifySaleReturnWasteChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuPurchaseReturnWaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newPurchaseReturnWasteMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newPurchaseReturnWasteChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyPurchaseReturnWasteMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyPurchaseReturnWasteChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuReplacementIssue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newReplacementIssueMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newReplacementIssueChhalanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyReplacementIssueMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyReplacementIssueChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuReplacementReceive As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newReplacementReceiveMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newReplacementReceiveChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyReplacementReceiveMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents modifyReplacementReceiveChallanMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuOtherIssue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newIssueMenu As System.Windows.Forms.ToolStripMenuItem
End Class
