Partial Class mainform
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuPrintSetupsforPrinting As ToolStripMenuItem
    Friend WithEvents menuPrintSetupsforPDF As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator70 As ToolStripSeparator
    Friend WithEvents menuAccountsGSTinput As ToolStripMenuItem
    Friend WithEvents menuCustomerLoginDetails As ToolStripMenuItem
    Friend WithEvents menuMultiEditing_ItemWisePacking As ToolStripMenuItem
    Friend WithEvents menuMultiEditing_ItemWiseUnit As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator71 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator72 As ToolStripSeparator
    Friend WithEvents menuPayDueAmount As ToolStripMenuItem
    Friend WithEvents menuWrongDate As ToolStripMenuItem
    Friend WithEvents menuWrongDateAccounts As ToolStripMenuItem
    Friend WithEvents menuWrongDateInventory As ToolStripMenuItem
    Friend WithEvents ValuationTaxStockMenu As ToolStripMenuItem
    Friend WithEvents menuAccountsGSToutput As ToolStripMenuItem
    Friend WithEvents menuImportSaleKWALITY As ToolStripMenuItem
    Friend WithEvents menuGSTInputBook As ToolStripMenuItem
    Friend WithEvents menuGSTOutputBook As ToolStripMenuItem
    Friend WithEvents menuRateDifferenceSalesReport As ToolStripMenuItem
    Friend WithEvents menuDuplicateBillReport As ToolStripMenuItem
    Friend WithEvents menuAccountsGSTdebit As ToolStripMenuItem
    Friend WithEvents menuAccountsGSTdebitSales As ToolStripMenuItem
    Friend WithEvents menuAccountsGSTdebitPurchase As ToolStripMenuItem
    Friend WithEvents menuAccountsGSTcredit As ToolStripMenuItem
    Friend WithEvents menuAccountsGSTcreditSales As ToolStripMenuItem
    Friend WithEvents menuAccountsGSTcreditPurchase As ToolStripMenuItem
    Friend WithEvents menuImportSaleHEERADMS As ToolStripMenuItem
    Friend WithEvents menuGSTreverseChargeBook As ToolStripMenuItem
    Friend WithEvents menuGSTreversalbook As ToolStripMenuItem
    Friend WithEvents menuGSTdebitnotebook As ToolStripMenuItem
    Friend WithEvents menuGSTDebitNoteSalesBook As ToolStripMenuItem
    Friend WithEvents menuGSTDebitNotePurchaseBook As ToolStripMenuItem
    Friend WithEvents menuGSTcreditnotebook As ToolStripMenuItem
    Friend WithEvents menuGSTCreditNoteSalesBook As ToolStripMenuItem
    Friend WithEvents menuGSTCreditNotePurchaseBook As ToolStripMenuItem
    Friend WithEvents menuWineStoreParcha As ToolStripMenuItem
    Friend WithEvents menuNewMeterReading As ToolStripMenuItem
    Friend WithEvents menuModifyMeterReading As ToolStripMenuItem
    Friend WithEvents menuGSTloginSetups As ToolStripMenuItem
    Friend WithEvents menuGSTINloginSetup As ToolStripMenuItem
    Friend WithEvents menuEWBloginSetup As ToolStripMenuItem
End Class
