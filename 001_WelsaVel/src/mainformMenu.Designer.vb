Partial Class mainform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainform))
        Me.menuEOdeferecelistWholeParties.Text = "OutStanding Defrece List Of All Parties"
        Me.menuMultiEditing_PartyGSTIN.Name = "menuMultiEditing_PartyGSTIN"
        Me.menuMultiEditing_PartyGSTIN.Size = New System.Drawing.Size(361, 28)
        Me.menuMultiEditing_PartyGSTIN.Text = "Ledger Wise GSTIN Editing"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(340, 6)
        '
        'menuMergeAccounts
        '
        Me.menuMergeAccounts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuMergeAccountsLedger, Me.menuMergeAccountsAcGroup, Me.menuMergeAccountsArea, Me.menuMergeAccountsRout, Me.menuMergeAccountsSalMan})
        Me.menuMergeAccounts.Name = "menuMergeAccounts"
        Me.menuMergeAccounts.Size = New System.Drawing.Size(343, 28)
        Me.menuMergeAccounts.Text = "Merge Account Master"
        '
        'menuMergeAccountsLedger
        '
        Me.menuMergeAccountsLedger.Name = "menuMergeAccountsLedger"
        Me.menuMergeAccountsLedger.Size = New System.Drawing.Size(185, 28)
        Me.menuMergeAccountsLedger.Text = "Ledger"
        '
        'menuMergeAccountsAcGroup
        '
        Me.menuMergeAccountsAcGroup.Name = "menuMergeAccountsAcGroup"
        Me.menuMergeAccountsAcGroup.Size = New System.Drawing.Size(185, 28)
        Me.menuMergeAccountsAcGroup.Text = "A/c. Group"
        '
        'menuMergeAccountsArea
        '
        Me.menuMergeAccountsArea.Name = "menuMergeAccountsArea"
        Me.menuMergeAccountsArea.Size = New System.Drawing.Size(185, 28)
        Me.menuMergeAccountsArea.Text = "Area"
        '
        'menuMergeAccountsRout
        '
        Me.menuMergeAccountsRout.Name = "menuMergeAccountsRout"
        Me.menuMergeAccountsRout.Size = New System.Drawing.Size(185, 28)
        Me.menuMergeAccountsRout.Text = "Rout"
        '
        'menuMergeAccountsSalMan
        '
        Me.menuMergeAccountsSalMan.Name = "menuMergeAccountsSalMan"
        Me.menuMergeAccountsSalMan.Size = New System.Drawing.Size(185, 28)
        Me.menuMergeAccountsSalMan.Text = "Sales Man"
        '
        'menuMergeInventory
        '
        Me.menuMergeInventory.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuMergeInventoryItem, Me.menuMergeInventoryBatch, Me.menuMergeInventoryGroup, Me.menuMergeInventoryCategary})
        Me.menuMergeInventory.Name = "menuMergeInventory"
        Me.menuMergeInventory.Size = New System.Drawing.Size(343, 28)
        Me.menuMergeInventory.Text = "Merge Inventory Master"
        '
        'menuMergeInventoryItem
        '
        Me.menuMergeInventoryItem.Name = "menuMergeInventoryItem"
        Me.menuMergeInventoryItem.Size = New System.Drawing.Size(167, 28)
        Me.menuMergeInventoryItem.Text = "Item"
        '
        'menuMergeInventoryBatch
        '
        Me.menuMergeInventoryBatch.Name = "menuMergeInventoryBatch"
        Me.menuMergeInventoryBatch.Size = New System.Drawing.Size(167, 28)
        Me.menuMergeInventoryBatch.Text = "Batch"
        '
        'menuMergeInventoryGroup
        '
        Me.menuMergeInventoryGroup.Name = "menuMergeInventoryGroup"
        Me.menuMergeInventoryGroup.Size = New System.Drawing.Size(167, 28)
        Me.menuMergeInventoryGroup.Text = "Group"
        '
        'menuMergeInventoryCategary
        '
        Me.menuMergeInventoryCategary.Name = "menuMergeInventoryCategary"
        Me.menuMergeInventoryCategary.Size = New System.Drawing.Size(167, 28)
        Me.menuMergeInventoryCategary.Text = "Categary"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(340, 6)
        '
        'menuReUpdate
        '
        Me.menuReUpdate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuReUpdateBatch, Me.ToolStripSeparator46, Me.menuRepostItemMasterRate, Me.menuCostRepostforGP})
        Me.menuReUpdate.Name = "menuReUpdate"
        Me.menuReUpdate.Size = New System.Drawing.Size(343, 28)
        Me.menuReUpdate.Text = "Re-Update"
        '
        'menuReUpdateBatch
        '
        Me.menuReUpdateBatch.Name = "menuReUpdateBatch"
        Me.menuReUpdateBatch.Size = New System.Drawing.Size(304, 28)
        Me.menuReUpdateBatch.Text = "Re-Update Batch"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(301, 6)
        '
        'menuRepostItemMasterRate
        '
        Me.menuRepostItemMasterRate.Name = "menuRepostItemMasterRate"
        Me.menuRepostItemMasterRate.Size = New System.Drawing.Size(304, 28)
        Me.menuRepostItemMasterRate.Text = "Update Items from Batch"
        '
        'menuCostRepostforGP
        '
        Me.menuCostRepostforGP.Name = "menuCostRepostforGP"
        Me.menuCostRepostforGP.Size = New System.Drawing.Size(304, 28)
        Me.menuCostRepostforGP.Text = "Cost Repost for GP"
        '
        'menuWrongDate
        '
        Me.menuWrongDate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuWrongDateAccounts, Me.menuWrongDateInventoryBills, Me.menuWrongDateInventory, Me.menuBillNotSaveProperItems, Me.ToolStripSeparator92, Me.MenuDuplicateLedgers})
        Me.menuWrongDate.Name = "menuWrongDate"
        Me.menuWrongDate.Size = New System.Drawing.Size(343, 28)
        Me.menuWrongDate.Text = "Wrong Data Entries"
        '
        'menuWrongDateAccounts
        '
        Me.menuWrongDateAccounts.Name = "menuWrongDateAccounts"
        Me.menuWrongDateAccounts.Size = New System.Drawing.Size(279, 28)
        Me.menuWrongDateAccounts.Text = "In Accounts"
        '
        'menuWrongDateInventoryBills
        '
        Me.menuWrongDateInventoryBills.Name = "menuWrongDateInventoryBills"
        Me.menuWrongDateInventoryBills.Size = New System.Drawing.Size(279, 28)
        Me.menuWrongDateInventoryBills.Text = "In Bills"
        '
        'menuWrongDateInventory
        '
        Me.menuWrongDateInventory.Name = "menuWrongDateInventory"
        Me.menuWrongDateInventory.Size = New System.Drawing.Size(279, 28)
        Me.menuWrongDateInventory.Text = "In Challans"
        '
        'menuBillNotSaveProperItems
        '
        Me.menuBillNotSaveProperItems.Name = "menuBillNotSaveProperItems"
        Me.menuBillNotSaveProperItems.Size = New System.Drawing.Size(279, 28)
        Me.menuBillNotSaveProperItems.Text = "Items Not Save In Bills"
        '
        'ToolStripSeparator92
        '
        Me.ToolStripSeparator92.Name = "ToolStripSeparator92"
        Me.ToolStripSeparator92.Size = New System.Drawing.Size(276, 6)
        '
        'MenuDuplicateLedgers
        '
        Me.MenuDuplicateLedgers.Name = "MenuDuplicateLedgers"
        Me.MenuDuplicateLedgers.Size = New System.Drawing.Size(279, 28)
        Me.MenuDuplicateLedgers.Text = "Duplicate Ledgers"
        '
        'menuImportExport
        '
        Me.menuImportExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuImportItemMaster, Me.menuImportPartyMaster, Me.menuImportTransaction})
        Me.menuImportExport.Name = "menuImportExport"
        Me.menuImportExport.Size = New System.Drawing.Size(343, 28)
        Me.menuImportExport.Text = "Import / Export"
        '
        'menuImportItemMaster
        '
        Me.menuImportItemMaster.Name = "menuImportItemMaster"
        Me.menuImportItemMaster.Size = New System.Drawing.Size(258, 28)
        Me.menuImportItemMaster.Text = "Import Item Master"
        '
        'menuImportPartyMaster
        '
        Me.menuImportPartyMaster.Name = "menuImportPartyMaster"
        Me.menuImportPartyMaster.Size = New System.Drawing.Size(258, 28)
        Me.menuImportPartyMaster.Text = "Ledger Import"
        '
        'menuImportTransaction
        '
        Me.menuImportTransaction.Name = "menuImportTransaction"
        Me.menuImportTransaction.Size = New System.Drawing.Size(258, 28)
        Me.menuImportTransaction.Text = "Transaction Import"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(340, 6)
        '
        'menuCarryBalance
        '
        Me.menuCarryBalance.Name = "menuCarryBalance"
        Me.menuCarryBalance.Size = New System.Drawing.Size(343, 28)
        Me.menuCarryBalance.Text = "Carry Balances"
        '
        'ToolStripSeparator58
        '
        Me.ToolStripSeparator58.Name = "ToolStripSeparator58"
        Me.ToolStripSeparator58.Size = New System.Drawing.Size(340, 6)
        '
        'menuEntryDate
        '
        Me.menuEntryDate.Name = "menuEntryDate"
        Me.menuEntryDate.Size = New System.Drawing.Size(343, 28)
        Me.menuEntryDate.Text = "Entry Date"
        '
        'MenuUploadDataToServer
        '
        Me.MenuUploadDataToServer.Name = "MenuUploadDataToServer"
        Me.MenuUploadDataToServer.Size = New System.Drawing.Size(343, 28)
        Me.MenuUploadDataToServer.Text = "Upload Data to Server"
        '
        'menuOnlineCustomerSetup
        '
        Me.menuOnlineCustomerSetup.Name = "menuOnlineCustomerSetup"
        Me.menuOnlineCustomerSetup.Size = New System.Drawing.Size(343, 28)
        Me.menuOnlineCustomerSetup.Text = "Online Customer Setup"
        '
        'menuOnlineSalesManSetup
        '
        Me.menuOnlineSalesManSetup.Name = "menuOnlineSalesManSetup"
        Me.menuOnlineSalesManSetup.Size = New System.Drawing.Size(343, 28)
        Me.menuOnlineSalesManSetup.Text = "Online Sales Man Setup"
        '
        'menuCustomerLoginDetails
        '
        Me.menuCustomerLoginDetails.Name = "menuCustomerLoginDetails"
        Me.menuCustomerLoginDetails.Size = New System.Drawing.Size(343, 28)
        Me.menuCustomerLoginDetails.Text = "Customer Log Book"
        '
        'ToolStripSeparator60
        '
        Me.ToolStripSeparator60.Name = "ToolStripSeparator60"
        Me.ToolStripSeparator60.Size = New System.Drawing.Size(340, 6)
        '
        'menuExportHO
        '
        Me.menuExportHO.Name = "menuExportHO"
        Me.menuExportHO.Size = New System.Drawing.Size(343, 28)
        Me.menuExportHO.Text = "Data Transfer to HO"
        '
        'menuImportBO
        '
        Me.menuImportBO.Name = "menuImportBO"
        Me.menuImportBO.Size = New System.Drawing.Size(343, 28)
        Me.menuImportBO.Text = "Data Import from BO"
        '
        'menuKitchenDisplay
        '
        Me.menuKitchenDisplay.Name = "menuKitchenDisplay"
        Me.menuKitchenDisplay.Size = New System.Drawing.Size(343, 28)
        Me.menuKitchenDisplay.Text = "Kitchen Display"
        '
        'menuKitchenDisplayType2
        '
        Me.menuKitchenDisplayType2.Name = "menuKitchenDisplayType2"
        Me.menuKitchenDisplayType2.Size = New System.Drawing.Size(343, 28)
        Me.menuKitchenDisplayType2.Text = "Kitchen Display Type 2"
        '
        'MenuAutoPrintKOTS
        '
        Me.MenuAutoPrintKOTS.Name = "MenuAutoPrintKOTS"
        Me.MenuAutoPrintKOTS.Size = New System.Drawing.Size(343, 28)
        Me.MenuAutoPrintKOTS.Text = "Auto Print KOTs"
        '
        'menuImportSaleAutoMation
        '
        Me.menuImportSaleAutoMation.Name = "menuImportSaleAutoMation"
        Me.menuImportSaleAutoMation.Size = New System.Drawing.Size(343, 28)
        Me.menuImportSaleAutoMation.Text = "Import Sale From Automation"
        '
        'menuImportSale
        '
        Me.menuImportSale.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuImportSaleAMUL, Me.menuImportSaleJnJ, Me.menuImportSalePidilite, Me.menuImportSaleForum, Me.menuImportSaleGodrej, Me.menuImportSaleKWALITY, Me.menuImportSaleHEERADMS, Me.menuImportSalePERFETTI, Me.menuImportSaleUNICHARM, Me.menuImportSaleBRITANIA, Me.menuImportSalePEPSICO})
        Me.menuImportSale.Name = "menuImportSale"
        Me.menuImportSale.Size = New System.Drawing.Size(343, 28)
        Me.menuImportSale.Text = "Import Sale"
        '
        'menuImportSaleAMUL
        '
        Me.menuImportSaleAMUL.Name = "menuImportSaleAMUL"
        Me.menuImportSaleAMUL.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSaleAMUL.Text = "Import Sale : AMUL"
        '
        'menuImportSaleJnJ
        '
        Me.menuImportSaleJnJ.Name = "menuImportSaleJnJ"
        Me.menuImportSaleJnJ.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSaleJnJ.Text = "Import Sale : JnJ"
        '
        'menuImportSalePidilite
        '
        Me.menuImportSalePidilite.Name = "menuImportSalePidilite"
        Me.menuImportSalePidilite.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSalePidilite.Text = "Import Sale : PIDILITE"
        '
        'menuImportSaleForum
        '
        Me.menuImportSaleForum.Name = "menuImportSaleForum"
        Me.menuImportSaleForum.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSaleForum.Text = "Import Sale : FORUM"
        '
        'menuImportSaleGodrej
        '
        Me.menuImportSaleGodrej.Name = "menuImportSaleGodrej"
        Me.menuImportSaleGodrej.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSaleGodrej.Text = "Import Sale : GODREJ"
        '
        'menuImportSaleKWALITY
        '
        Me.menuImportSaleKWALITY.Name = "menuImportSaleKWALITY"
        Me.menuImportSaleKWALITY.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSaleKWALITY.Text = "Import Sale : KWALITY"
        '
        'menuImportSaleHEERADMS
        '
        Me.menuImportSaleHEERADMS.Name = "menuImportSaleHEERADMS"
        Me.menuImportSaleHEERADMS.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSaleHEERADMS.Text = "Import Sale : HEERA DMS"
        '
        'menuImportSalePERFETTI
        '
        Me.menuImportSalePERFETTI.Name = "menuImportSalePERFETTI"
        Me.menuImportSalePERFETTI.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSalePERFETTI.Text = "Import Sale : PERFETTI"
        '
        'menuImportSaleUNICHARM
        '
        Me.menuImportSaleUNICHARM.Name = "menuImportSaleUNICHARM"
        Me.menuImportSaleUNICHARM.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSaleUNICHARM.Text = "Import Sale : UNICHARM"
        '
        'menuImportSaleBRITANIA
        '
        Me.menuImportSaleBRITANIA.Name = "menuImportSaleBRITANIA"
        Me.menuImportSaleBRITANIA.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSaleBRITANIA.Text = "Import Sale : BRITANIA"
        '
        'menuImportSalePEPSICO
        '
        Me.menuImportSalePEPSICO.Name = "menuImportSalePEPSICO"
        Me.menuImportSalePEPSICO.Size = New System.Drawing.Size(303, 28)
        Me.menuImportSalePEPSICO.Text = "Import Sale : PepsiCO"
        '
        'menuImportPurchase
        '
        Me.menuImportPurchase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuImportPurchaseAMUL, Me.menuImportPurchaseJNJ, Me.menuImportPurchasePIDILITE, Me.menuImportPurchaseFORUM, Me.menuImportPurchaseGODREJ, Me.menuImportPurchasePERFETTI})
        Me.menuImportPurchase.Name = "menuImportPurchase"
        Me.menuImportPurchase.Size = New System.Drawing.Size(343, 28)
        Me.menuImportPurchase.Text = "Import Purchase"
        '
        'menuImportPurchaseAMUL
        '
        Me.menuImportPurchaseAMUL.Name = "menuImportPurchaseAMUL"
        Me.menuImportPurchaseAMUL.Size = New System.Drawing.Size(321, 28)
        Me.menuImportPurchaseAMUL.Text = "Import Purchase : AMUL"
        '
        'menuImportPurchaseJNJ
        '
        Me.menuImportPurchaseJNJ.Name = "menuImportPurchaseJNJ"
        Me.menuImportPurchaseJNJ.Size = New System.Drawing.Size(321, 28)
        Me.menuImportPurchaseJNJ.Text = "Import Purchase : JnJ"
        '
        'menuImportPurchasePIDILITE
        '
        Me.menuImportPurchasePIDILITE.Name = "menuImportPurchasePIDILITE"
        Me.menuImportPurchasePIDILITE.Size = New System.Drawing.Size(321, 28)
        Me.menuImportPurchasePIDILITE.Text = "Import Purchase : PIDILITE"
        '
        'menuImportPurchaseFORUM
        '
        Me.menuImportPurchaseFORUM.Name = "menuImportPurchaseFORUM"
        Me.menuImportPurchaseFORUM.Size = New System.Drawing.Size(321, 28)
        Me.menuImportPurchaseFORUM.Text = "Import Purchase : FORUM"
        '
        'menuImportPurchaseGODREJ
        '
        Me.menuImportPurchaseGODREJ.Name = "menuImportPurchaseGODREJ"
        Me.menuImportPurchaseGODREJ.Size = New System.Drawing.Size(321, 28)
        Me.menuImportPurchaseGODREJ.Text = "Import Purchase : GODREJ"
        '
        'menuImportPurchasePERFETTI
        '
        Me.menuImportPurchasePERFETTI.Name = "menuImportPurchasePERFETTI"
        Me.menuImportPurchasePERFETTI.Size = New System.Drawing.Size(321, 28)
        Me.menuImportPurchasePERFETTI.Text = "Import Purchase : PERFETTI"
        '
        'MenuImportAccounts
        '
        Me.MenuImportAccounts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuImportReceiptsExcel, Me.MenuImportPaymentsExcel, Me.MenuImportJournalsExcel})
        Me.MenuImportAccounts.Name = "MenuImportAccounts"
        Me.MenuImportAccounts.Size = New System.Drawing.Size(343, 28)
        Me.MenuImportAccounts.Text = "Import Accounts"
        '
        'MenuImportReceiptsExcel
        '
        Me.MenuImportReceiptsExcel.Name = "MenuImportReceiptsExcel"
        Me.MenuImportReceiptsExcel.Size = New System.Drawing.Size(295, 28)
        Me.MenuImportReceiptsExcel.Text = "Import Receipts: EXCEL"
        '
        'MenuImportPaymentsExcel
        '
        Me.MenuImportPaymentsExcel.Name = "MenuImportPaymentsExcel"
        Me.MenuImportPaymentsExcel.Size = New System.Drawing.Size(295, 28)
        Me.MenuImportPaymentsExcel.Text = "Import Payments: EXCEL"
        '
        'MenuImportJournalsExcel
        '
        Me.MenuImportJournalsExcel.Name = "MenuImportJournalsExcel"
        Me.MenuImportJournalsExcel.Size = New System.Drawing.Size(295, 28)
        Me.MenuImportJournalsExcel.Text = "Import Journal: EXCEL"
        '
        'menuTokenDisplay
        '
        Me.menuTokenDisplay.Name = "menuTokenDisplay"
        Me.menuTokenDisplay.Size = New System.Drawing.Size(343, 28)
        Me.menuTokenDisplay.Text = "Token Display"
        '
        'menuBarStockDiplay
        '
        Me.menuBarStockDiplay.Name = "menuBarStockDiplay"
        Me.menuBarStockDiplay.Size = New System.Drawing.Size(343, 28)
        Me.menuBarStockDiplay.Text = "Bar Stock Price Diplay"
        '
        'menuConvertDatabase
        '
        Me.menuConvertDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuConvertDatabaseSqltoAccess, Me.menuConvertDatabaseAccesstoSql, Me.menuDownloadDataFromServer})
        Me.menuConvertDatabase.Name = "menuConvertDatabase"
        Me.menuConvertDatabase.Size = New System.Drawing.Size(343, 28)
        Me.menuConvertDatabase.Text = "Convert Database"
        '
        'menuConvertDatabaseSqltoAccess
        '
        Me.menuConvertDatabaseSqltoAccess.Name = "menuConvertDatabaseSqltoAccess"
        Me.menuConvertDatabaseSqltoAccess.Size = New System.Drawing.Size(361, 28)
        Me.menuConvertDatabaseSqltoAccess.Text = "Convert Data from Sql to Access"
        '
        'menuConvertDatabaseAccesstoSql
        '
        Me.menuConvertDatabaseAccesstoSql.Name = "menuConvertDatabaseAccesstoSql"
        Me.menuConvertDatabaseAccesstoSql.Size = New System.Drawing.Size(361, 28)
        Me.menuConvertDatabaseAccesstoSql.Text = "Convert Data from Access to Sql"
        '
        'menuDownloadDataFromServer
        '
        Me.menuDownloadDataFromServer.Name = "menuDownloadDataFromServer"
        Me.menuDownloadDataFromServer.Size = New System.Drawing.Size(361, 28)
        Me.menuDownloadDataFromServer.Text = "Download Data From Server"
        '
        'menuImportUploadWineStore
        '
        Me.menuImportUploadWineStore.Name = "menuImportUploadWineStore"
        Me.menuImportUploadWineStore.Size = New System.Drawing.Size(343, 28)
        Me.menuImportUploadWineStore.Text = "Import and Upload"
        '
        'MenuBillNotSaveInventory
        '
        Me.MenuBillNotSaveInventory.Name = "MenuBillNotSaveInventory"
        Me.MenuBillNotSaveInventory.Size = New System.Drawing.Size(343, 28)
        Me.MenuBillNotSaveInventory.Text = "Bills Not Save In Inventory"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(276, 6)
        '
        'menuManagementAnalysis
        '
        Me.menuManagementAnalysis.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOperatorLogBook})
        Me.menuManagementAnalysis.Name = "menuManagementAnalysis"
        Me.menuManagementAnalysis.Size = New System.Drawing.Size(279, 28)
        Me.menuManagementAnalysis.Text = "Management Analysis"
        '
        'menuOperatorLogBook
        '
        Me.menuOperatorLogBook.Name = "menuOperatorLogBook"
        Me.menuOperatorLogBook.Size = New System.Drawing.Size(250, 28)
        Me.menuOperatorLogBook.Text = "Operator Log Book"
        '
        'menuMiscReport
        '
        Me.menuMiscReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCancledBillReport, Me.menuMissingBillReport, Me.menuDateMissMatchReport, Me.menuDuplicateBillReport, Me.ToolStripSeparator61, Me.menuDuplicateVoucherListReport})
        Me.menuMiscReport.Name = "menuMiscReport"
        Me.menuMiscReport.Size = New System.Drawing.Size(279, 28)
        Me.menuMiscReport.Text = "Misc. Reports"
        '
        'menuCancledBillReport
        '
        Me.menuCancledBillReport.Name = "menuCancledBillReport"
        Me.menuCancledBillReport.Size = New System.Drawing.Size(290, 28)
        Me.menuCancledBillReport.Text = "Cancled Bill Report"
        '
        'menuMissingBillReport
        '
        Me.menuMissingBillReport.Name = "menuMissingBillReport"
        Me.menuMissingBillReport.Size = New System.Drawing.Size(290, 28)
        Me.menuMissingBillReport.Text = "Missing Bill Report"
        '
        'menuDateMissMatchReport
        '
        Me.menuDateMissMatchReport.Name = "menuDateMissMatchReport"
        Me.menuDateMissMatchReport.Size = New System.Drawing.Size(290, 28)
        Me.menuDateMissMatchReport.Text = "Date Missmatch Report"
        '
        'menuDuplicateBillReport
        '
        Me.menuDuplicateBillReport.Name = "menuDuplicateBillReport"
        Me.menuDuplicateBillReport.Size = New System.Drawing.Size(290, 28)
        Me.menuDuplicateBillReport.Text = "Duplicate Bill Report"
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Name = "ToolStripSeparator61"
        Me.ToolStripSeparator61.Size = New System.Drawing.Size(287, 6)
        '
        'menuDuplicateVoucherListReport
        '
        Me.menuDuplicateVoucherListReport.Name = "menuDuplicateVoucherListReport"
        Me.menuDuplicateVoucherListReport.Size = New System.Drawing.Size(290, 28)
        Me.menuDuplicateVoucherListReport.Text = "Duplicate Voucher List"
        '
        'menuGSTloginSetups
        '
        Me.menuGSTloginSetups.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuGSTINloginSetup, Me.menuEWBloginSetup, Me.menuEINVLoginSetup, Me.ToolStripSeparator78, Me.menuGSTCreditStatus})
        Me.menuGSTloginSetups.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.menuGSTloginSetups.Name = "menuGSTloginSetups"
        Me.menuGSTloginSetups.Size = New System.Drawing.Size(279, 28)
        Me.menuGSTloginSetups.Text = "GST LOGIN SETUPS"
        '
        'menuGSTINloginSetup
        '
        Me.menuGSTINloginSetup.Name = "menuGSTINloginSetup"
        Me.menuGSTINloginSetup.Size = New System.Drawing.Size(281, 28)
        Me.menuGSTINloginSetup.Text = "GSTIN Login Setup"
        '
        'menuEWBloginSetup
        '
        Me.menuEWBloginSetup.Name = "menuEWBloginSetup"
        Me.menuEWBloginSetup.Size = New System.Drawing.Size(281, 28)
        Me.menuEWBloginSetup.Text = "E-WAY Bill Login Setup"
        '
        'menuEINVLoginSetup
        '
        Me.menuEINVLoginSetup.Name = "menuEINVLoginSetup"
        Me.menuEINVLoginSetup.Size = New System.Drawing.Size(281, 28)
        Me.menuEINVLoginSetup.Text = "E-Invoice Login Setup"
        '
        'ToolStripSeparator78
        '
        Me.ToolStripSeparator78.Name = "ToolStripSeparator78"
        Me.ToolStripSeparator78.Size = New System.Drawing.Size(278, 6)
        '
        'menuGSTCreditStatus
        '
        Me.menuGSTCreditStatus.Name = "menuGSTCreditStatus"
        Me.menuGSTCreditStatus.Size = New System.Drawing.Size(281, 28)
        Me.menuGSTCreditStatus.Text = "Check Credit Status"
        '
        'MenuPaymentMachines
        '
        Me.MenuPaymentMachines.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuPOSMachines, Me.MenuPOSMachinesMapping})
        Me.MenuPaymentMachines.Name = "MenuPaymentMachines"
        Me.MenuPaymentMachines.Size = New System.Drawing.Size(279, 28)
        Me.MenuPaymentMachines.Text = "Payment Machines"
        '
        'MenuPOSMachines
        '
        Me.MenuPOSMachines.Name = "MenuPOSMachines"
        Me.MenuPOSMachines.Size = New System.Drawing.Size(331, 28)
        Me.MenuPOSMachines.Text = "List of Machines"
        '
        'MenuPOSMachinesMapping
        '
        Me.MenuPOSMachinesMapping.Name = "MenuPOSMachinesMapping"
        Me.MenuPOSMachinesMapping.Size = New System.Drawing.Size(331, 28)
        Me.MenuPOSMachinesMapping.Text = "Payemtn Machines Mapping"
        '
        'ToolStripSeparator64
        '
        Me.ToolStripSeparator64.Name = "ToolStripSeparator64"
        Me.ToolStripSeparator64.Size = New System.Drawing.Size(276, 6)
        '
        'menuQrCodeSelector
        '
        Me.menuQrCodeSelector.Name = "menuQrCodeSelector"
        Me.menuQrCodeSelector.Size = New System.Drawing.Size(279, 28)
        Me.menuQrCodeSelector.Text = "QR Code Selector"
        '
        'MenuWhatsAppBulk
        '
        Me.MenuWhatsAppBulk.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuWhatsAppBalance})
        Me.MenuWhatsAppBulk.Name = "MenuWhatsAppBulk"
        Me.MenuWhatsAppBulk.Size = New System.Drawing.Size(279, 28)
        Me.MenuWhatsAppBulk.Text = "Bulk WhatsApp "
        '
        'MenuWhatsAppBalance
        '
        Me.MenuWhatsAppBalance.Name = "MenuWhatsAppBalance"
        Me.MenuWhatsAppBalance.Size = New System.Drawing.Size(300, 28)
        Me.MenuWhatsAppBalance.Text = "Api Balance && Recharges"
        '
        'menuBulkSMS
        '
        Me.menuBulkSMS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSmsBalance, Me.ToolStripSeparator1, Me.menuSmsReport, Me.menuSmsPasswordChange})
        Me.menuBulkSMS.Name = "menuBulkSMS"
        Me.menuBulkSMS.Size = New System.Drawing.Size(279, 28)
        Me.menuBulkSMS.Text = "Bulk &SMS"
        '
        'menuSmsBalance
        '
        Me.menuSmsBalance.Name = "menuSmsBalance"
        Me.menuSmsBalance.Size = New System.Drawing.Size(280, 28)
        Me.menuSmsBalance.Text = "Balance SMS"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(277, 6)
        '
        'menuSmsReport
        '
        Me.menuSmsReport.Name = "menuSmsReport"
        Me.menuSmsReport.Size = New System.Drawing.Size(280, 28)
        Me.menuSmsReport.Text = "SMS Report"
        '
        'menuSmsPasswordChange
        '
        Me.menuSmsPasswordChange.Name = "menuSmsPasswordChange"
        Me.menuSmsPasswordChange.Size = New System.Drawing.Size(280, 28)
        Me.menuSmsPasswordChange.Text = "Change SMS Password"
        '
        'htkeys
        '
        Me.htkeys.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuChangeYear, Me.CalenderMenu, Me.MenuChangeUser, Me.menuChangeDesktop, Me.menuCalc, Me.ToolStripSeparator35, Me.directquit, Me.menuLogout})
        Me.htkeys.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.htkeys.Name = "htkeys"
        Me.htkeys.Size = New System.Drawing.Size(82, 28)
        Me.htkeys.Tag = "Hot &Keys|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.htkeys.Text = "Hot &Keys"
        '
        'menuChangeYear
        '
        Me.menuChangeYear.Name = "menuChangeYear"
        Me.menuChangeYear.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menuChangeYear.Size = New System.Drawing.Size(227, 26)
        Me.menuChangeYear.Text = "Change Year"
        '
        'CalenderMenu
        '
        Me.CalenderMenu.Name = "CalenderMenu"
        Me.CalenderMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.CalenderMenu.Size = New System.Drawing.Size(227, 26)
        Me.CalenderMenu.Text = "Calender"
        '
        'MenuChangeUser
        '
        Me.MenuChangeUser.Name = "MenuChangeUser"
        Me.MenuChangeUser.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.MenuChangeUser.Size = New System.Drawing.Size(227, 26)
        Me.MenuChangeUser.Tag = "Change &User|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0){^U}"
        Me.MenuChangeUser.Text = "Change &User"
        '
        'menuChangeDesktop
        '
        Me.menuChangeDesktop.Name = "menuChangeDesktop"
        Me.menuChangeDesktop.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.menuChangeDesktop.Size = New System.Drawing.Size(227, 26)
        Me.menuChangeDesktop.Text = "Desktop"
        '
        'menuCalc
        '
        Me.menuCalc.Name = "menuCalc"
        Me.menuCalc.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.menuCalc.Size = New System.Drawing.Size(227, 26)
        Me.menuCalc.Text = "CALCULATOR"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(224, 6)
        '
        'directquit
        '
        Me.directquit.Name = "directquit"
        Me.directquit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.directquit.Size = New System.Drawing.Size(227, 26)
        Me.directquit.Tag = "Quit|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0){^Q}"
        Me.directquit.Text = "Quit"
        '
        'menuLogout
        '
        Me.menuLogout.Name = "menuLogout"
        Me.menuLogout.Size = New System.Drawing.Size(227, 26)
        Me.menuLogout.Text = "Logout"
        '
        'menuHelp
        '
        Me.menuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAbout, Me.menuLicenseAgr, Me.ToolStripSeparator36, Me.menuNewUpdates, Me.ToolStripSeparator66, Me.menuModifyCompanyMaster, Me.ToolStripSeparator69, Me.menuRegisterCompany, Me.menuRegisterFromFile, Me.ToolStripSeparator72, Me.menuPayAmcOnline, Me.menuPayDueAmount})
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.Size = New System.Drawing.Size(62, 28)
        Me.menuHelp.Text = "Help"
        '
        'menuAbout
        '
        Me.menuAbout.Name = "menuAbout"
        Me.menuAbout.Size = New System.Drawing.Size(288, 28)
        Me.menuAbout.Text = "About WAVES"
        '
        'menuLicenseAgr
        '
        Me.menuLicenseAgr.Name = "menuLicenseAgr"
        Me.menuLicenseAgr.Size = New System.Drawing.Size(288, 28)
        Me.menuLicenseAgr.Text = "License Agrement"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(285, 6)
        '
        'menuNewUpdates
        '
        Me.menuNewUpdates.Name = "menuNewUpdates"
        Me.menuNewUpdates.Size = New System.Drawing.Size(288, 28)
        Me.menuNewUpdates.Text = "New Updates"
        '
        'ToolStripSeparator66
        '
        Me.ToolStripSeparator66.Name = "ToolStripSeparator66"
        Me.ToolStripSeparator66.Size = New System.Drawing.Size(285, 6)
        '
        'menuModifyCompanyMaster
        '
        Me.menuModifyCompanyMaster.Image = My.Resources.Resources.new_icon
        Me.menuModifyCompanyMaster.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.menuModifyCompanyMaster.Name = "menuModifyCompanyMaster"
        Me.menuModifyCompanyMaster.Size = New System.Drawing.Size(288, 28)
        Me.menuModifyCompanyMaster.Text = "Modify COMPANY"
        '
        'ToolStripSeparator69
        '
        Me.ToolStripSeparator69.Name = "ToolStripSeparator69"
        Me.ToolStripSeparator69.Size = New System.Drawing.Size(285, 6)
        '
        'menuRegisterCompany
        '
        Me.menuRegisterCompany.Name = "menuRegisterCompany"
        Me.menuRegisterCompany.Size = New System.Drawing.Size(288, 28)
        Me.menuRegisterCompany.Text = "Register Your Company"
        '
        'menuRegisterFromFile
        '
        Me.menuRegisterFromFile.Name = "menuRegisterFromFile"
        Me.menuRegisterFromFile.Size = New System.Drawing.Size(288, 28)
        Me.menuRegisterFromFile.Text = "Select License File"
        '
        'ToolStripSeparator72
        '
        Me.ToolStripSeparator72.Name = "ToolStripSeparator72"
        Me.ToolStripSeparator72.Size = New System.Drawing.Size(285, 6)
        '
        'menuPayAmcOnline
        '
        Me.menuPayAmcOnline.Name = "menuPayAmcOnline"
        Me.menuPayAmcOnline.Size = New System.Drawing.Size(288, 28)
        Me.menuPayAmcOnline.Text = "Pay AMC Online"
        '
        'menuPayDueAmount
        '
        Me.menuPayDueAmount.Name = "menuPayDueAmount"
        Me.menuPayDueAmount.Size = New System.Drawing.Size(288, 28)
        Me.menuPayDueAmount.Text = "Pay Other Payment"
        '
        'menuPucTransaction
        '
        Me.menuPucTransaction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuNewPUC, Me.menuNewPUCPetrol, Me.menuEditPUC, Me.menuDelePUC, Me.menuPUCDailyReport, Me.menuPUCMonthlyReport})
        Me.menuPucTransaction.Name = "menuPucTransaction"
        Me.menuPucTransaction.Size = New System.Drawing.Size(159, 28)
        Me.menuPucTransaction.Text = "PUC Transaction"
        '
        'menuNewPUC
        '
        Me.menuNewPUC.Name = "menuNewPUC"
        Me.menuNewPUC.Size = New System.Drawing.Size(227, 28)
        Me.menuNewPUC.Text = "New PUC Diesel"
        '
        'menuNewPUCPetrol
        '
        Me.menuNewPUCPetrol.Name = "menuNewPUCPetrol"
        Me.menuNewPUCPetrol.Size = New System.Drawing.Size(227, 28)
        Me.menuNewPUCPetrol.Text = "New PUC Petrol"
        '
        'menuEditPUC
        '
        Me.menuEditPUC.Name = "menuEditPUC"
        Me.menuEditPUC.Size = New System.Drawing.Size(227, 28)
        Me.menuEditPUC.Text = "Edit PUC"
        '
        'menuDelePUC
        '
        Me.menuDelePUC.Name = "menuDelePUC"
        Me.menuDelePUC.Size = New System.Drawing.Size(227, 28)
        Me.menuDelePUC.Text = "Delete PUC"
        '
        'menuPUCDailyReport
        '
        Me.menuPUCDailyReport.Name = "menuPUCDailyReport"
        Me.menuPUCDailyReport.Size = New System.Drawing.Size(227, 28)
        Me.menuPUCDailyReport.Text = "Daily Report"
        '
        'menuPUCMonthlyReport
        '
        Me.menuPUCMonthlyReport.Name = "menuPUCMonthlyReport"
        Me.menuPUCMonthlyReport.Size = New System.Drawing.Size(227, 28)
        Me.menuPUCMonthlyReport.Text = "Monthly Report"
        '
        'MenuCheckUpdates
        '
        Me.MenuCheckUpdates.Name = "MenuCheckUpdates"
        Me.MenuCheckUpdates.Size = New System.Drawing.Size(177, 28)
        Me.MenuCheckUpdates.Text = "Check for Updates"
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.DarkGray
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel4.SetColumnSpan(Me.panelMain, 2)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Margin = New System.Windows.Forms.Padding(0)
        Me.panelMain.Name = "panelMain"
        Me.TableLayoutPanel4.SetRowSpan(Me.panelMain, 2)
        Me.panelMain.Size = New System.Drawing.Size(1148, 627)
        Me.panelMain.TabIndex = 49
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.SearchToolStripMenuItem.Text = "&Search"
        '
        'toolStripSeparator77
        '
        Me.toolStripSeparator77.Name = "toolStripSeparator77"
        Me.toolStripSeparator77.Size = New System.Drawing.Size(119, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'CustomizeToolStripMenuItem
        '
        Me.CustomizeToolStripMenuItem.Name = "CustomizeToolStripMenuItem"
        Me.CustomizeToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.CustomizeToolStripMenuItem.Text = "&Customize"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.RedoToolStripMenuItem.Text = "&Redo"
        '
        'toolStripSeparator75
        '
        Me.toolStripSeparator75.Name = "toolStripSeparator75"
        Me.toolStripSeparator75.Size = New System.Drawing.Size(141, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'toolStripSeparator76
        '
        Me.toolStripSeparator76.Name = "toolStripSeparator76"
        Me.toolStripSeparator76.Size = New System.Drawing.Size(141, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(143, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'toolStripSeparator73
        '
        Me.toolStripSeparator73.Name = "toolStripSeparator73"
        Me.toolStripSeparator73.Size = New System.Drawing.Size(143, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PrintToolStripMenuItem.Text = "&Print"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Pre&view"
        '
        'toolStripSeparator74
        '
        Me.toolStripSeparator74.Name = "toolStripSeparator74"
        Me.toolStripSeparator74.Size = New System.Drawing.Size(143, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.frameDeveloper, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.MainMenu, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1148, 747)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.DarkGray
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.panelMain, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 30)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1148, 627)
        Me.TableLayoutPanel4.TabIndex = 35
        '
        'frameDeveloper
        '
        Me.frameDeveloper.ColumnCount = 4
        Me.frameDeveloper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.frameDeveloper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.frameDeveloper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.frameDeveloper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.frameDeveloper.Controls.Add(Me.DgvComp, 1, 0)
        Me.frameDeveloper.Controls.Add(Me.PbCustLogo, 3, 0)
        Me.frameDeveloper.Controls.Add(Me.DgvUser, 2, 0)
        Me.frameDeveloper.Controls.Add(Me.imgLogo, 0, 0)
        Me.frameDeveloper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frameDeveloper.Location = New System.Drawing.Point(0, 657)
        Me.frameDeveloper.Margin = New System.Windows.Forms.Padding(0)
        Me.frameDeveloper.Name = "frameDeveloper"
        Me.frameDeveloper.RowCount = 1
        Me.frameDeveloper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.frameDeveloper.Size = New System.Drawing.Size(1148, 90)
        Me.frameDeveloper.TabIndex = 48
        '
        'MenuCopyRatesFromOtherBranch
        '
        Me.MenuCopyRatesFromOtherBranch.Name = "MenuCopyRatesFromOtherBranch"
        Me.MenuCopyRatesFromOtherBranch.Size = New System.Drawing.Size(425, 28)
        Me.MenuCopyRatesFromOtherBranch.Text = "Copy Rates and Mrp from Other Branch"
        '
        'mainform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1148, 747)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(8, 8)
        Me.MainMenuStrip = Me.MainMenu
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "mainform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.PbCustLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvComp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.frameDeveloper.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
