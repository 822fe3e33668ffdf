Partial Class mainform
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuDuplicateVoucherListReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuProductSupplierSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator62 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuImportProductFromServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuKitchenDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImportSaleAutoMation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Payroll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPayrollEmployee As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPayrollSalary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWWDuplicateRecd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImportTransaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPayrollSalaryTemplate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPartySalesStatementType2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPartyProductSalesStatement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator63 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuConnectSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuProductSalesSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBulkSMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSmsBalance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator64 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSmsReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuProductPartyStatement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separatorISP As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuISPBilling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSmsPasswordChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSingleEntryOthers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator50 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuComplains As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuComplainList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImportSale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImportSaleAMUL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuKitchenDisplayType2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuMachineReading As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImportPurchase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuImportPurchaseAMUL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTokenDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReArrangeBillNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPucTransaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuNewPUC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEditPUC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDelePUC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuNewPUCPetrol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPUCDailyReport As System.Windows.Forms.ToolStripMenuItem
End Class
