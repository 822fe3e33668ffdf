Partial Class mainform
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuPUCMonthlyReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBarStockDiplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuWWBinder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuLoanDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCreateALoan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuListofLoans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuGpAnalysisCompany As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUpdationAccounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUpdationInventory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBackupYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator65 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator66 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuRegisterCompany As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator67 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSaleOrderTracker As ToolStripMenuItem
    Friend WithEvents menuMetreReading As ToolStripMenuItem
    Friend WithEvents menuMultiEditing_ItemWiseCategary As ToolStripMenuItem
    Friend WithEvents menuImportSaleJnJ As ToolStripMenuItem
    Friend WithEvents menuImportSalePidilite As ToolStripMenuItem
    Friend WithEvents menuRegisterFromFile As ToolStripMenuItem
    Friend WithEvents menuImportPurchaseJNJ As ToolStripMenuItem
    Friend WithEvents menuImportPurchasePIDILITE As ToolStripMenuItem
    Friend WithEvents menuPOSbilling As ToolStripMenuItem
    Friend WithEvents menuOnlineSalesManSetup As ToolStripMenuItem
    Friend WithEvents menuImportChallanOrBills As ToolStripMenuItem
    Friend WithEvents menuHSNSACcodeList As ToolStripMenuItem
    Friend WithEvents menuMultiEditing_GSTHSN As ToolStripMenuItem
    Friend WithEvents menuMultiEditing_PartyGSTIN As ToolStripMenuItem
    Friend WithEvents menuImportSaleForum As ToolStripMenuItem
    Friend WithEvents menuImportSaleGodrej As ToolStripMenuItem
    Friend WithEvents menuGSTRegister As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator68 As ToolStripSeparator
    Friend WithEvents menuGSTform As ToolStripMenuItem
    Friend WithEvents menuReArrangeVoucherNo As ToolStripMenuItem
    Friend WithEvents menuImportPurchaseFORUM As ToolStripMenuItem
    Friend WithEvents menuConvertDatabase As ToolStripMenuItem
    Friend WithEvents menuConvertDatabaseSqltoAccess As ToolStripMenuItem
    Friend WithEvents menuConvertDatabaseAccesstoSql As ToolStripMenuItem
    Friend WithEvents menuImportPurchaseGODREJ As ToolStripMenuItem
    Friend WithEvents menuDayBookCash As ToolStripMenuItem
    Friend WithEvents menuModifyCompanyMaster As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator69 As ToolStripSeparator
    Friend WithEvents menuPayAmcOnline As ToolStripMenuItem
End Class
