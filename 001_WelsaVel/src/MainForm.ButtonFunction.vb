' Runs one of the main form's click handlers, chosen by a text key, so code that holds only a
' string can trigger the same action as clicking a menu item or button. The single public method,
' buttonfunction, compares the key against a fixed table of Case labels. It calls the matching
' handler directly, passing the matching control as sender and a new EventArgs. Control then
' returns to the caller once that handler finishes. No state is kept between calls and no call
' order is required, but every handler and control named in the table must exist on the form for
' the class to compile.
Partial Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a key naming an action and runs the handler paired with it. For example,
    ''' buttonfunction("ledadd_click") matches the Case on ledadd_click and runs
    ''' ledadd_Click(ledadd, New EventArgs()), which has the same effect as the user clicking
    ''' ledadd. Because the method is Public, any code holding a reference to the form can run these
    ''' actions by key. Nothing is returned, so the caller cannot tell whether a key matched. An
    ''' exception thrown inside a handler is not caught here and passes straight up to the caller.
    ''' </summary>
    Public Sub buttonfunction(ByVal num As String)
        ' Select Case evaluates num once and tests the Case labels from the top, so if a key were
        ' ever listed twice only the first match would run. There is no Case Else, so an unknown,
        ' misspelled or empty key does nothing and raises no error. A Nothing key is compared as
        ' an empty string and also matches nothing. Whether matching ignores letter case depends
        ' on the project's Option Compare setting, which is binary and case-sensitive unless Text
        ' is set.
        Select Case num

            ' Most keys are the control's name followed by "_click" with a lowercase c, and the
            ' sender passed is that control itself. A handler that reads sender therefore sees the
            ' same object it would get from a real click. The handler is called as an ordinary
            ' method rather than by raising the control's Click event, so other subscribers to
            ' that event are not run. The control's Enabled and Visible state is not checked, so
            ' the action runs even when the menu item itself could not be clicked.
            Case "itemadd_click"
                ' A fresh EventArgs is created for every call, and it carries no data. Handlers
                ' reached this way therefore get nothing beyond the sender.
                itemadd_Click(itemadd, New System.EventArgs())
            Case "itemedit_click"
                itemedit_Click(itemedit, New System.EventArgs())
            Case "itemdelete_click"
                itemdelete_Click(itemdelete, New System.EventArgs())
            Case "groupaddmenu_click"
                groupaddmenu_Click(groupaddmenu, New System.EventArgs())
            Case "groupeditmenu_click"
                groupeditmenu_Click(groupeditmenu, New System.EventArgs())
            Case "groupdeletemenu_click"
                groupdeletemenu_Click(groupdeletemenu, New System.EventArgs())
            Case "catgMastEditMenu_click"
                catgMastEditMenu_Click(catgMastEditMenu, New System.EventArgs())
            Case "menuStoreList_click"
                menuStoreList_Click(menuStoreList, New System.EventArgs())
            Case "menuHSNSACcodeList_click"
                menuHSNSACcodeList_Click(menuHSNSACcodeList, New System.EventArgs())
            Case "menuRateListDate_click"
                menuRateListDate_Click(menuRateListDate, New System.EventArgs())
            Case "menuPriceListAllItem_click"
                menuPriceListAllItem_Click(menuPriceListAllItem, New System.EventArgs())
            Case "menuPriceListCompany_click"
                menuPriceListCompany_Click(menuPriceListCompany, New System.EventArgs())
            Case "PartyWisePriceListMenu_click"
                PartyWisePriceListMenu_Click(PartyWisePriceListMenu, New System.EventArgs())
            Case "menuSetOfItems_click"
                menuSetOfItems_Click(menuSetOfItems, New System.EventArgs())

            ' Blank lines split the table into groups of related keys. Matching ignores these
            ' groups, and every Case is tested in one flat sequence. To add an action, add a Case
            ' with its key and a call whose handler accepts (sender, EventArgs) and whose control
            ' field exists on the form. Otherwise the class will not compile.
            Case "ledadd_click"
                ledadd_Click(ledadd, New System.EventArgs())
            Case "lededit_click"
                lededit_Click(lededit, New System.EventArgs())
            Case "leddel_click"
                leddel_Click(leddel, New System.EventArgs())
            Case "menuaccountgroupadd_click"
                menuaccountgroupadd_Click(menuaccountgroupadd, New System.EventArgs())
            Case "menuaccountgroupedit_click"
                menuaccountgroupedit_Click(menuaccountgroupedit, New System.EventArgs())
            Case "menuLedgerOpening_click"
                menuLedgerOpening_Click(menuLedgerOpening, New System.EventArgs())
            Case "menuStockOpening_click"
                menuStockOpening_Click(menuStockOpening, New System.EventArgs())
            Case "menuComplainList_click"
                menuComplainList_Click(menuComplainList, New System.EventArgs())
            Case "menuCRM_Customers_click"
                menuCRM_Customers_Click(menuCRM_Customers, New System.EventArgs())
            Case "menuMembers_click"
                menuMembers_Click(menuMembers, New System.EventArgs())
            Case "menuMembersGroup_click"
                ' Here the key and the sender differ: the key names menuMembersGroup, but the
                ' control passed is menuMembersGroups. A caller must use the key exactly as
                ' written in the Case, not the control's name.
                menuMembersGroup_Click(menuMembersGroups, New System.EventArgs())

            ' The same dispatch pattern continues. Each key is an exact string label, so a caller
            ' must reproduce it character for character, including any spelling that differs from
            ' ordinary words.
            Case "menuWWMR4_click"
                menuWWMR4_Click(menuWWMR4, New System.EventArgs())
            Case "menuWWledgers_click"
                menuWWledgers_Click(menuWWledgers, New System.EventArgs())
            Case "menuWWOutStanding_click"
                menuWWOutStanding_Click(menuWWOutStanding, New System.EventArgs())
            Case "menuWWSubmit_click"
                menuWWSubmit_Click(menuWWSubmit, New System.EventArgs())
            Case "menuWWBillGenerator_click"
                menuWWBillGenerator_Click(menuWWBillGenerator, New System.EventArgs())


            ' Keys in this group keep the spelling of the control and handler names they came
            ' from. Renaming a control therefore means changing this Case label and every caller
            ' that passes the old string.
            Case "menuStudentNewAddmission_click"
                menuStudentNewAddmission_Click(menuStudentNewAddmission, New System.EventArgs())
            Case "menuStudentAddmissionList_click"
                menuStudentAddmissionList_Click(menuStudentAddmissionList, New System.EventArgs())
            Case "menuFeesEmiStructure_click"
                menuFeesEmiStructure_Click(menuFeesEmiStructure, New System.EventArgs())
            Case "menuFeesEmiStructureList_click"
                menuFeesEmiStructureList_Click(menuFeesEmiStructureList, New System.EventArgs())
            Case "menuFaculrySalaryEntry_click"
                menuFaculrySalaryEntry_Click(menuFaculrySalaryEntry, New System.EventArgs())
            Case "menuFacultySalaryList_click"
                menuFacultySalaryList_Click(menuFacultySalaryList, New System.EventArgs())

            ' This group follows the same key-to-handler pairing. Each call blocks until the
            ' chosen handler returns.
            Case "menuPayrollEmployee_click"
                menuPayrollEmployee_Click(menuPayrollEmployee, New System.EventArgs())
            Case "menuPayrollSalary_click"
                menuPayrollSalary_Click(menuPayrollSalary, New System.EventArgs())
            Case "menuCreateALoan_click"
                menuCreateALoan_Click(menuCreateALoan, New System.EventArgs())
            Case "menuListofLoans_click"
                menuListofLoans_Click(menuListofLoans, New System.EventArgs())
            Case "menuNonStarterLoanList_click"
                menuNonStarterLoanList_Click(menuNonStarterLoanList, New System.EventArgs())

            Case "MenuLoanForeClosure_click"
                MenuLoanForeClosure_Click(MenuLoanForeClosure, New System.EventArgs())
            Case "MenuLoanListForeClosure_click"
                MenuLoanListForeClosure_Click(MenuLoanListForeClosure, New System.EventArgs())
            Case "MenuLoanPenaltyCharge_click"
                MenuLoanPenaltyCharge_Click(MenuLoanPenaltyCharge, New System.EventArgs())
            Case "MenuLoanPenaltyChargeList_click"
                MenuLoanPenaltyChargeList_Click(MenuLoanPenaltyChargeList, New System.EventArgs())

            ' The keys from here through the voucher entries map one to one onto handlers of the
            ' same name, each with its own control as sender.
            Case "DayBookToolStripMenuItem_click"
                DayBookToolStripMenuItem_Click(DayBookToolStripMenuItem, New System.EventArgs())
            Case "SelectedBookMenu_click"
                SelectedBookMenu_Click(SelectedBookMenu, New System.EventArgs())
            Case "menureceipt_click"
                menureceipt_Click(menureceipt, New System.EventArgs())
            Case "menupayment_click"
                menupayment_Click(menupayment, New System.EventArgs())
            Case "menujournal_click"
                menujournal_Click(menujournal, New System.EventArgs())
            Case "menuDebitNote_click"
                menuDebitNote_Click(menuDebitNote, New System.EventArgs())
            Case "menuCreditNote_click"
                menuCreditNote_Click(menuCreditNote, New System.EventArgs())
            Case "menuContra_click"
                menuContra_Click(menuContra, New System.EventArgs())
            Case "menuSalesAccounts_click"
                menuSalesAccounts_Click(menuSalesAccounts, New System.EventArgs())
            Case "menuPurchaseAccount_click"
                menuPurchaseAccount_Click(menuPurchaseAccount, New System.EventArgs())
            Case "menuTDSJournal_click"
                menuTDSJournal_Click(menuTDSJournal, New System.EventArgs())
            Case "menuIntrestJournal_click"
                menuIntrestJournal_Click(menuIntrestJournal, New System.EventArgs())

            ' This key has no menu prefix, which shows that keys follow control names rather than
            ' a fixed prefix scheme.
            Case "singleaccountsentry_click"
                singleaccountsentry_Click(singleaccountsentry, New System.EventArgs())

            Case "menuAccountsGSTinput_click"
                menuAccountsGSTinput_Click(menuAccountsGSTinput, New System.EventArgs())
            Case "menuAccountsGSToutput_click"
                menuAccountsGSToutput_Click(menuAccountsGSToutput, New System.EventArgs())
            Case "menuAccountsGSTdebitSales_click"
                menuAccountsGSTdebitSales_Click(menuAccountsGSTdebitSales, New System.EventArgs())
            Case "menuAccountsGSTdebitPurchase_click"
                menuAccountsGSTdebitPurchase_Click(menuAccountsGSTdebitPurchase, New System.EventArgs())
            Case "menuAccountsGSTcreditSales_click"
                menuAccountsGSTcreditSales_Click(menuAccountsGSTcreditSales, New System.EventArgs())
            Case "menuAccountsGSTcreditPurchase_click"
                menuAccountsGSTcreditPurchase_Click(menuAccountsGSTcreditPurchase, New System.EventArgs())
            Case "menuImportUploadWineStore_click"
                ' From this point calls write New EventArgs() instead of New System.EventArgs().
                ' This resolves to the same System.EventArgs type through the imported System
                ' namespace, so handlers receive identical arguments either way.
                menuImportUploadWineStore_Click(menuImportUploadWineStore, New EventArgs())
            Case "menuPayrollAttendence_click"
                menuPayrollAttendence_Click(menuPayrollAttendence, New EventArgs())
            Case "menustudent_ledger_click"
                menustudent_ledger_Click(menustudent_ledger, New EventArgs())
            Case "menuallledgers_click"
                menuallledgers_Click(menuallledgers, New EventArgs())
            Case "menucashbankbook_click"
                menucashbankbook_Click(menucashbankbook, New EventArgs())
            Case "journalbook_click"
                journalbook_Click(journalbook, New EventArgs())
            Case "receiptbook_click"
                receiptbook_Click(receiptbook, New EventArgs())
            Case "paymentbook_click"
                paymentbook_Click(paymentbook, New EventArgs())
            Case "feesbook_click"
                feesbook_Click(feesbook, New EventArgs())
            Case "contraBook_click"
                contraBook_Click(contraBook, New EventArgs())
            Case "debitNoteBook_click"
                debitNoteBook_Click(debitNoteBook, New EventArgs())
            Case "creditNoteBook_click"
                creditNoteBook_Click(creditNoteBook, New EventArgs())
            Case "salesBook_click"
                salesBook_Click(salesBook, New EventArgs())
            Case "purchaseBook_click"
                purchaseBook_Click(purchaseBook, New EventArgs())
            Case "menuDebtorsLedgers_click"
                menuDebtorsLedgers_Click(menuDebtorsLedgers, New EventArgs())
            Case "menuCreditorsLedger_click"
                menuCreditorsLedger_Click(menuCreditorsLedger, New EventArgs())
            Case "menuOutstandingDebWholeParty_click"
                menuOutstandingDebWholeParty_Click(menuOutstandingDebWholeParty, New EventArgs())
            Case "menuTrialBalance_click"
                menuTrialBalance_Click(menuTrialBalance, New EventArgs())
            Case "menuBalanceSheet_click"
                menuBalanceSheet_Click(menuBalanceSheet, New EventArgs())
            Case "menuPandL_click"
                menuPandL_Click(menuPandL, New EventArgs())
            Case "menuGroupSummary_click"
                menuGroupSummary_Click(menuGroupSummary, New EventArgs())
            Case "menuVATFORMS_click"
                menuVATFORMS_Click(menuVATFORMS, New EventArgs())

            ' The billing and transaction entries below keep the one-key, one-handler shape. None
            ' of them passes any argument that depends on the key beyond the fixed sender.
            Case "menuRestaurentBilling_click"
                menuRestaurentBilling_Click(menuRestaurentBilling, New EventArgs())
            Case "menuPOSbilling_click"
                menuPOSbilling_Click(menuPOSbilling, New EventArgs())
            Case "menuRentIssueNew_click"
                menuRentIssueNew_Click(menuRentIssueNew, New EventArgs())
            Case "menuRentIssueModify_click"
                menuRentIssueModify_Click(menuRentIssueModify, New EventArgs())
            Case "newsalesmenu_click"
                newsalesmenu_Click(newsalesmenu, New EventArgs())
            Case "modifysalesmenu_click"
                modifysalesmenu_Click(modifysalesmenu, New EventArgs())
            Case "newSaleChallanMenu_click"
                newSaleChallanMenu_Click(newSaleChallanMenu, New EventArgs())
            Case "ModifySaleChallanMenu_click"
                ModifySaleChallanMenu_Click(ModifySaleChallanMenu, New EventArgs())
            Case "jobEntryMenu_click"
                jobEntryMenu_Click(jobEntryMenu, New EventArgs())
            Case "jobModifyMenu_click"
                jobModifyMenu_Click(jobModifyMenu, New EventArgs())
            Case "menuImportJob_click"
                menuImportJob_Click(menuImportJob, New EventArgs())
            Case "menuExportJob_click"
                menuExportJob_Click(menuExportJob, New EventArgs())
            Case "MenuToolCalculationOptical_click"
                MenuToolCalculationOptical_Click(MenuToolCalculationOptical, New EventArgs())
            Case "menuISPBilling_click"
                menuISPBilling_Click(menuISPBilling, New EventArgs())
            Case "newPurchaseMenu_click"
                newPurchaseMenu_Click(newPurchaseMenu, New EventArgs())
            Case "newPurchaseChallanMenu_click"
                newPurchaseChallanMenu_Click(newPurchaseChallanMenu, New EventArgs())
            Case "modifyPurchaseMenu_click"
                modifyPurchaseMenu_Click(modifyPurchaseMenu, New EventArgs())
            Case "modifyPurchasechallanMenu_click"
                modifyPurchasechallanMenu_Click(modifyPurchasechallanMenu, New EventArgs())
            Case "newSalesReturnMenu_click"
                newSalesReturnMenu_Click(newSalesReturnMenu, New EventArgs())
            Case "newSaleReturnChallanMenu_click"
                newSaleReturnChallanMenu_Click(newSaleReturnChallanMenu, New EventArgs())
            Case "ModifySalesReturnmenu_click"
                ModifySalesReturnmenu_Click(ModifySalesReturnmenu, New EventArgs())
            Case "newPurchReturnMenu_click"
                newPurchReturnMenu_Click(newPurchReturnMenu, New EventArgs())
            Case "newPurchaseReturnChallan_click"
                newPurchaseReturnChallan_Click(newPurchaseReturnChallan, New EventArgs())
            Case "modifyPurchReturnMenu_click"
                modifyPurchReturnMenu_Click(modifyPurchReturnMenu, New EventArgs())
            Case "newSaleReturnWasteMenu_click"
                newSaleReturnWasteMenu_Click(newSaleReturnWasteMenu, New EventArgs())
            Case "newSaleReturnWasteChallanMenu_click"
                newSaleReturnWasteChallanMenu_Click(newSaleReturnWasteChallanMenu, New EventArgs())
            Case "modifySaleReturnWasteMenu_click"
                modifySaleReturnWasteMenu_Click(modifySaleReturnWasteMenu, New EventArgs())
            Case "modifySaleReturnWasteChallanMenu_click"
                modifySaleReturnWasteChallanMenu_Click(modifySaleReturnWasteChallanMenu, New EventArgs())
            Case "newPurchaseReturnWasteMenu_click"
                newPurchaseReturnWasteMenu_Click(newPurchaseReturnWasteMenu, New EventArgs())
            Case "newPurchaseReturnWasteChallanMenu_click"
                newPurchaseReturnWasteChallanMenu_Click(newPurchaseReturnWasteChallanMenu, New EventArgs())
            Case "modifyPurchaseReturnWasteMenu_click"
                modifyPurchaseReturnWasteMenu_Click(modifyPurchaseReturnWasteMenu, New EventArgs())
            Case "newReplacementIssueMenu_click"
                newReplacementIssueMenu_Click(newReplacementIssueMenu, New EventArgs())
            Case "newReplacementIssueChhalanMenu_click"
                newReplacementIssueChhalanMenu_Click(newReplacementIssueChhalanMenu, New EventArgs())
            Case "newReplacementReceiveMenu_click"
                newReplacementReceiveMenu_Click(newReplacementReceiveMenu, New EventArgs())
            Case "newReplacementReceiveChallanMenu_click"
                newReplacementReceiveChallanMenu_Click(newReplacementReceiveChallanMenu, New EventArgs())
            Case "modifyReplacementReceiveMenu_click"
                modifyReplacementReceiveMenu_Click(modifyReplacementReceiveMenu, New EventArgs())
            Case "modifyReplacementReceiveChallanMenu_click"
                modifyReplacementReceiveChallanMenu_Click(modifyReplacementReceiveChallanMenu, New EventArgs())
            Case "newIssueMenu_click"
                newIssueMenu_Click(newIssueMenu, New EventArgs())
            Case "modifyIssueMenu_click"
                modifyIssueMenu_Click(modifyIssueMenu, New EventArgs())
            Case "newReceiveMenu_click"
                newReceiveMenu_Click(newReceiveMenu, New EventArgs())
            Case "modifyReceiveMenu_click"
                modifyReceiveMenu_Click(modifyReceiveMenu, New EventArgs())
            Case "newSalOrdermenu_click"
                newSalOrdermenu_Click(newSalOrdermenu, New EventArgs())
            Case "modifySalOrdermenu_click"
                modifySalOrdermenu_Click(modifySalOrdermenu, New EventArgs())
            Case "newPurOrderMenu_click"
                newPurOrderMenu_Click(newPurOrderMenu, New EventArgs())
            ' Unlike its neighbours, this key ends in "_Click" with a capital C. Under
            ' case-sensitive comparison, a caller passing "modifyPurOrderMenu_click" would match
            ' nothing and the call would silently do nothing. The sender is written
            ' modifyPurOrdermenu, which VB resolves to the same field as modifyPurOrderMenu
            ' because identifiers ignore case.
            Case "modifyPurOrderMenu_Click"
                modifyPurOrderMenu_Click(modifyPurOrdermenu, New EventArgs())

            ' Another group starts here. Its keys are matched exactly like those above, and keys
            ' not listed in any Case are ignored.
            Case "newdailybricksmenu_click"
                newdailybricksmenu_Click(newdailybricksmenu, New EventArgs())
            Case "modifydailybricksmenu_click"
                modifydailybricksmenu_Click(modifydailybricksmenu, New EventArgs())
            Case "menuLaborInReport_click"
                menuLaborInReport_Click(menuLaborInReport, New EventArgs())
            Case "menuLaborOutReport_click"
                menuLaborOutReport_Click(menuLaborOutReport, New EventArgs())
            Case "menuManufReport_click"
                menuManufReport_Click(menuManufReport, New EventArgs())
            Case "menuBricksManufNew_click"
                menuBricksManufNew_Click(menuBricksManufNew, New EventArgs())
            Case "menuBricksManufModify_click"
                menuBricksManufModify_Click(menuBricksManufModify, New EventArgs())
            Case "menuOpdNew_click"
                menuOpdNew_Click(menuOpdNew, New EventArgs())
            Case "menuConsultantMaster_click"
                menuConsultantMaster_Click(menuConsultantMaster, New EventArgs())
            Case "menuConsultantDepartmentMaster_click"
                menuConsultantDepartmentMaster_Click(menuConsultantDepartmentMaster, New EventArgs())
            Case "menuConsultantSpecializationMaster_click"
                menuConsultantSpecializationMaster_Click(menuConsultantSpecializationMaster, New EventArgs())
            Case "menuOpdRegister_click"
                menuOpdRegister_Click(menuOpdRegister, New EventArgs())
            Case "menuHospitalCaseMaster_click"
                menuHospitalCaseMaster_Click(menuHospitalCaseMaster, New EventArgs())
            Case "menuHospitalChargesMaster_click"
                menuHospitalChargesMaster_Click(menuHospitalChargesMaster, New EventArgs())
            Case "menuHospitalChargesGroupMaster_click"
                menuHospitalChargesGroupMaster_Click(menuHospitalChargesGroupMaster, New EventArgs())
            Case "menuRoomMaster_click"
                menuRoomMaster_Click(menuRoomMaster, New EventArgs())
            Case "menuIPDRegistration_click"
                menuIPDRegistration_Click(menuIPDRegistration, New EventArgs())
            Case "menuIPDRegister_click"
                ' The sender is written menuIPDregister while the key uses menuIPDRegister. VB
                ' identifiers are not case-sensitive, so both spellings name the same control
                ' field. Only the string key's case can matter here.
                menuIPDRegister_Click(menuIPDregister, New EventArgs())
            ' The stock and inventory listing keys that follow each pair with their own control as
            ' sender. Any of them can be run by key without that control being shown or enabled.
            Case "WholeTotalStockMenu_click"
                WholeTotalStockMenu_Click(WholeTotalStockMenu, New EventArgs())
            Case "WholeGroupStockMenu_click"
                WholeGroupStockMenu_Click(WholeGroupStockMenu, New EventArgs())
            Case "WholeBatchStockMenu_click"
                WholeBatchStockMenu_Click(WholeBatchStockMenu, New EventArgs())
            Case "AvailableTotalStockMenu_click"
                AvailableTotalStockMenu_Click(AvailableTotalStockMenu, New EventArgs())
            Case "AvailableGroupStockMenu_click"
                AvailableGroupStockMenu_Click(AvailableGroupStockMenu, New EventArgs())
            Case "AvailableBatchStockMenu_click"
                AvailableBatchStockMenu_Click(AvailableBatchStockMenu, New EventArgs())
            Case "SalesInvoiceInventoryMenu_click"
                SalesInvoiceInventoryMenu_Click(SalesInvoiceInventoryMenu, New EventArgs())
            Case "SalesChallanInventoryMenu_click"
                SalesChallanInventoryMenu_Click(SalesChallanInventoryMenu, New EventArgs())
            Case "PurchaseInvoiceInventoryMenu_click"
                PurchaseInvoiceInventoryMenu_Click(PurchaseInvoiceInventoryMenu, New EventArgs())
            Case "PurchaseChallanInventoryMenu_click"
                PurchaseChallanInventoryMenu_Click(PurchaseChallanInventoryMenu, New EventArgs())
            Case "SalesCreditNoteInventoryMenu_click"
                SalesCreditNoteInventoryMenu_Click(SalesCreditNoteInventoryMenu, New EventArgs())
            Case "SalesCreditNoteChallanInventoryMenu_click"
                SalesCreditNoteChallanInventoryMenu_Click(SalesCreditNoteChallanInventoryMenu, New EventArgs())
            Case "PurchaseDebitNoteInventoryMenu_click"
                PurchaseDebitNoteInventoryMenu_Click(PurchaseDebitNoteInventoryMenu, New EventArgs())
            Case "PurchaseDebitNoteChallanInventoryMenu_click"
                PurchaseDebitNoteChallanInventoryMenu_Click(PurchaseDebitNoteChallanInventoryMenu, New EventArgs())
            Case "SalesWasteInventoryMenu_click"
                SalesWasteInventoryMenu_Click(SalesWasteInventoryMenu, New EventArgs())
            Case "SalesWasteChallanInventoryMenu_click"
                SalesWasteChallanInventoryMenu_Click(SalesWasteChallanInventoryMenu, New EventArgs())
            Case "PurchaseWasteInventoryMenu_click"
                PurchaseWasteInventoryMenu_Click(PurchaseWasteInventoryMenu, New EventArgs())
            Case "PurchaseWasteChallanInventoryMenu_click"
                PurchaseWasteChallanInventoryMenu_Click(PurchaseWasteChallanInventoryMenu, New EventArgs())
            Case "ReplaceIssueInventoryMenu_click"
                ReplaceIssueInventoryMenu_Click(ReplaceIssueInventoryMenu, New EventArgs())
            Case "ReplaceIssueChallanInventoryMenu_click"
                ReplaceIssueChallanInventoryMenu_Click(ReplaceIssueChallanInventoryMenu, New EventArgs())
            Case "OtherIssueInventoryMenu_click"
                OtherIssueInventoryMenu_Click(OtherIssueInventoryMenu, New EventArgs())
            Case "OtherReceiveInventoryMenu_click"
                OtherReceiveInventoryMenu_Click(OtherReceiveInventoryMenu, New EventArgs())
            Case "menuOrderForm_click"
                menuOrderForm_Click(menuOrderForm, New EventArgs())
            Case "menuPowerConvertion_click"
                menuPowerConvertion_Click(menuPowerConvertion, New EventArgs())
            Case "menuBarCode_click"
                menuBarCode_Click(menuBarCode, New EventArgs())
            Case "menuGpAnalysis_click"
                menuGpAnalysis_Click(menuGpAnalysis, New EventArgs())
            Case "menuPartySalesStatementType2_click"
                menuPartySalesStatementType2_Click(menuPartySalesStatementType2, New EventArgs())
            Case "menuProductSalesSummary_click"
                menuProductSalesSummary_Click(menuProductSalesSummary, New EventArgs())
            Case "menuProductPartyStatement_click"
                menuProductPartyStatement_Click(menuProductPartyStatement, New EventArgs())
            Case "menuDayBookCash_click"
                menuDayBookCash_Click(menuDayBookCash, New EventArgs())
            Case "menuStockSalesAnalysys_click"
                menuStockSalesAnalysys_Click(menuStockSalesAnalysys, New EventArgs())
            Case "menuPrintSetupsforPrinting_click"
                ' The key names menuPrintSetupsforPrinting, but the control passed as sender is
                ' menuPrinterSetup. Callers must use the key string, because the sender's name
                ' would not match any Case.
                menuPrintSetupsforPrinting_Click(menuPrinterSetup, New EventArgs())
            Case "menuControls_click"
                menuControls_Click(menuControls, New EventArgs())
            Case "menuSMSsetups_click"
                menuSMSsetups_Click(menuSMSsetups, New EventArgs())
            ' The settings and session entries that follow are dispatched the same way. Whatever
            ' these handlers change on the form happens before buttonfunction returns to its
            ' caller.
            Case "ThemesMenu_click"
                ThemesMenu_Click(ThemesMenu, New EventArgs())
            Case "DirectCommandToolStripMenuItem_click"
                DirectCommandToolStripMenuItem_Click(DirectCommandToolStripMenuItem, New EventArgs())
            Case "menuConnectSync_click"
                menuConnectSync_Click(menuConnectSync, New EventArgs())
            Case "oper_name_click"
                oper_name_Click(oper_name, New EventArgs())
            Case "MenuChangeUser_click"
                MenuChangeUser_Click(MenuChangeUser, New EventArgs())
            Case "nothingtodo_click"
                nothingtodo_Click(nothingtodo, New EventArgs())
            Case "menuMultiEditing_ItemWiseCompany_click"
                menuMultiEditing_ItemWiseCompany_Click(menuMultiEditing_ItemWiseCompany, New EventArgs())
            Case "menuMultiEditing_ItemMaster_click"
                menuMultiEditing_ItemWiseCompany_Click(menuMultiEditing_ItemWiseCompany, New EventArgs())
            Case "menuMultiEditing_SaltWiseSchedule_click"
                menuMultiEditing_SaltWiseSchedule_Click(menuMultiEditing_SaltWiseSchedule, New EventArgs())
            ' Each remaining key still needs an exact match, and a handler's own checks are the
            ' only guard on whether its action should run.
            Case "menuEntryDate_click"
                menuEntryDate_Click(menuEntryDate, New EventArgs())
            Case "menuKitchenDisplay_click"
                menuKitchenDisplay_Click(menuKitchenDisplay, New EventArgs())
            Case "menuImportSaleAutoMation_click"
                menuImportSaleAutoMation_Click(menuImportSaleAutoMation, New EventArgs())
            Case "menuChangeDesktop_click"
                menuChangeDesktop_Click(menuChangeDesktop, New EventArgs())
            ' These are the last keys in the table. A key that reaches the end without matching
            ' falls out of the Select and the method simply returns.
            Case "menuNewPUC_click"
                menuNewPUC_Click(menuNewPUC, New EventArgs())
            Case "menuNewPUCPetrol_click"
                menuNewPUCPetrol_Click(menuNewPUCPetrol, New EventArgs())
            Case "menuEditPUC_click"
                menuEditPUC_Click(menuEditPUC, New EventArgs())
            Case "menuPUCDailyReport_click"
                menuPUCDailyReport_Click(menuPUCDailyReport, New EventArgs())
            Case "menuPUCMonthlyReport_click"
                menuPUCMonthlyReport_Click(menuPUCMonthlyReport, New EventArgs())


        End Select


    End Sub
End Class
