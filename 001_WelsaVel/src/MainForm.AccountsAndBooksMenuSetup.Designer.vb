Partial Class mainform
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.modifyPurchReturnMenu.ShortcutKeys = (System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.D)
        Me.modifyPurchReturnMenu.Size = New System.Drawing.Size(352, 28)
        Me.modifyPurchReturnMenu.Text = "&Modify Debit Note"
        'modifyPurchaseReturnChallanMenu
        Me.modifyPurchaseReturnChallanMenu.Name = "modifyPurchaseReturnChallanMenu"
        Me.modifyPurchaseReturnChallanMenu.Size = New System.Drawing.Size(352, 28)
        Me.modifyPurchaseReturnChallanMenu.Text = "&Modify Challan"
        'menuSaleReturnWaste
        Me.menuSaleReturnWaste.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newSaleReturnWasteMenu, Me.newSaleReturnWasteChallanMenu, Me.modifySaleReturnWasteMenu, Me.modifySaleReturnWasteChallanMenu})
        Me.menuSaleReturnWaste.Name = "menuSaleReturnWaste"
        Me.menuSaleReturnWaste.Size = New System.Drawing.Size(358, 28)
        Me.menuSaleReturnWaste.Text = "&Sale Return(Waste/Scrape)"
        'newSaleReturnWasteMenu
        Me.newSaleReturnWasteMenu.Name = "newSaleReturnWasteMenu"
        Me.newSaleReturnWasteMenu.Size = New System.Drawing.Size(255, 28)
        Me.newSaleReturnWasteMenu.Text = "&New Credit Note"
        'newSaleReturnWasteChallanMenu
        Me.newSaleReturnWasteChallanMenu.Name = "newSaleReturnWasteChallanMenu"
        Me.newSaleReturnWasteChallanMenu.Size = New System.Drawing.Size(255, 28)
        Me.newSaleReturnWasteChallanMenu.Text = "&New Challan"
        'modifySaleReturnWasteMenu
        Me.modifySaleReturnWasteMenu.Name = "modifySaleReturnWasteMenu"
        Me.modifySaleReturnWasteMenu.Size = New System.Drawing.Size(255, 28)
        Me.modifySaleReturnWasteMenu.Text = "&Modify Credit Note"
        'modifySaleReturnWasteChallanMenu
        Me.modifySaleReturnWasteChallanMenu.Name = "modifySaleReturnWasteChallanMenu"
        Me.modifySaleReturnWasteChallanMenu.Size = New System.Drawing.Size(255, 28)
        Me.modifySaleReturnWasteChallanMenu.Text = "&Modify Challan"
        'menuPurchaseReturnWaste
        Me.menuPurchaseReturnWaste.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newPurchaseReturnWasteMenu, Me.newPurchaseReturnWasteChallanMenu, Me.modifyPurchaseReturnWasteMenu, Me.modifyPurchaseReturnWasteChallanMenu})
        Me.menuPurchaseReturnWaste.Name = "menuPurchaseReturnWaste"
        Me.menuPurchaseReturnWaste.Size = New System.Drawing.Size(358, 28)
        Me.menuPurchaseReturnWaste.Text = "&Purchase Return(Waste/Scrape)"
        'newPurchaseReturnWasteMenu
        Me.newPurchaseReturnWasteMenu.Name = "newPurchaseReturnWasteMenu"
        Me.newPurchaseReturnWasteMenu.Size = New System.Drawing.Size(249, 28)
        Me.newPurchaseReturnWasteMenu.Text = "&New Debit Note"
        'newPurchaseReturnWasteChallanMenu
        Me.newPurchaseReturnWasteChallanMenu.Name = "newPurchaseReturnWasteChallanMenu"
        Me.newPurchaseReturnWasteChallanMenu.Size = New System.Drawing.Size(249, 28)
        Me.newPurchaseReturnWasteChallanMenu.Text = "&New Challan"
        'modifyPurchaseReturnWasteMenu
        Me.modifyPurchaseReturnWasteMenu.Name = "modifyPurchaseReturnWasteMenu"
        Me.modifyPurchaseReturnWasteMenu.Size = New System.Drawing.Size(249, 28)
        Me.modifyPurchaseReturnWasteMenu.Text = "&Modify Debit Note"
        'modifyPurchaseReturnWasteChallanMenu
        Me.modifyPurchaseReturnWasteChallanMenu.Name = "modifyPurchaseReturnWasteChallanMenu"
        Me.modifyPurchaseReturnWasteChallanMenu.Size = New System.Drawing.Size(249, 28)
        Me.modifyPurchaseReturnWasteChallanMenu.Text = "&Modify Challan"
        'menuReplacementIssue
        Me.menuReplacementIssue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newReplacementIssueMenu, Me.newReplacementIssueChhalanMenu, Me.modifyReplacementIssueMenu, Me.modifyReplacementIssueChallanMenu})
        Me.menuReplacementIssue.Name = "menuReplacementIssue"
        Me.menuReplacementIssue.Size = New System.Drawing.Size(358, 28)
        Me.menuReplacementIssue.Text = "&Replacement Issue"
        'newReplacementIssueMenu
        Me.newReplacementIssueMenu.Name = "newReplacementIssueMenu"
        Me.newReplacementIssueMenu.Size = New System.Drawing.Size(249, 28)
        Me.newReplacementIssueMenu.Text = "&New Debit Note"
        'newReplacementIssueChhalanMenu
        Me.newReplacementIssueChhalanMenu.Name = "newReplacementIssueChhalanMenu"
        Me.newReplacementIssueChhalanMenu.Size = New System.Drawing.Size(249, 28)
        Me.newReplacementIssueChhalanMenu.Text = "&New Challan"
        'modifyReplacementIssueMenu
        Me.modifyReplacementIssueMenu.Name = "modifyReplacementIssueMenu"
        Me.modifyReplacementIssueMenu.Size = New System.Drawing.Size(249, 28)
        Me.modifyReplacementIssueMenu.Text = "&Modify Debit Note"
        'modifyReplacementIssueChallanMenu
        Me.modifyReplacementIssueChallanMenu.Name = "modifyReplacementIssueChallanMenu"
        Me.modifyReplacementIssueChallanMenu.Size = New System.Drawing.Size(249, 28)
        Me.modifyReplacementIssueChallanMenu.Text = "&Modify Challan"
        'menuReplacementReceive
        Me.menuReplacementReceive.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newReplacementReceiveMenu, Me.newReplacementReceiveChallanMenu, Me.modifyReplacementReceiveMenu, Me.modifyReplacementReceiveChallanMenu})
        Me.menuReplacementReceive.Name = "menuReplacementReceive"
        Me.menuReplacementReceive.Size = New System.Drawing.Size(358, 28)
        Me.menuReplacementReceive.Text = "&Replacement Receive"
        'newReplacementReceiveMenu
        Me.newReplacementReceiveMenu.Name = "newReplacementReceiveMenu"
        Me.newReplacementReceiveMenu.Size = New System.Drawing.Size(255, 28)
        Me.newReplacementReceiveMenu.Text = "&New Credit Note"
        'newReplacementReceiveChallanMenu
        Me.newReplacementReceiveChallanMenu.Name = "newReplacementReceiveChallanMenu"
        Me.newReplacementReceiveChallanMenu.Size = New System.Drawing.Size(255, 28)
        Me.newReplacementReceiveChallanMenu.Text = "&New Challan"
        'modifyReplacementReceiveMenu
        Me.modifyReplacementReceiveMenu.Name = "modifyReplacementReceiveMenu"
        Me.modifyReplacementReceiveMenu.Size = New System.Drawing.Size(255, 28)
        Me.modifyReplacementReceiveMenu.Text = "&Modify Credit Note"
        'modifyReplacementReceiveChallanMenu
        Me.modifyReplacementReceiveChallanMenu.Name = "modifyReplacementReceiveChallanMenu"
        Me.modifyReplacementReceiveChallanMenu.Size = New System.Drawing.Size(255, 28)
        Me.modifyReplacementReceiveChallanMenu.Text = "&Modify Challan"
        'menuPriceDiffSale
        Me.menuPriceDiffSale.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPriceDiffSaleDebitNoteNew, Me.menuPriceDiffSaleCreditNoteNew, Me.ToolStripSeparator89, Me.menuPriceDiffSaleDebitNoteModify, Me.menuPriceDiffSaleCreditNoteModify})
        Me.menuPriceDiffSale.Name = "menuPriceDiffSale"
        Me.menuPriceDiffSale.Size = New System.Drawing.Size(358, 28)
        Me.menuPriceDiffSale.Text = "Price Difference Sale"
        'menuPriceDiffSaleDebitNoteNew
        Me.menuPriceDiffSaleDebitNoteNew.Name = "menuPriceDiffSaleDebitNoteNew"
        Me.menuPriceDiffSaleDebitNoteNew.Size = New System.Drawing.Size(255, 28)
        Me.menuPriceDiffSaleDebitNoteNew.Text = "Debit Note"
        'menuPriceDiffSaleCreditNoteNew
        Me.menuPriceDiffSaleCreditNoteNew.Name = "menuPriceDiffSaleCreditNoteNew"
        Me.menuPriceDiffSaleCreditNoteNew.Size = New System.Drawing.Size(255, 28)
        Me.menuPriceDiffSaleCreditNoteNew.Text = "Credit Note"
        'ToolStripSeparator89
        Me.ToolStripSeparator89.Name = "ToolStripSeparator89"
        Me.ToolStripSeparator89.Size = New System.Drawing.Size(252, 6)
        'menuPriceDiffSaleDebitNoteModify
        Me.menuPriceDiffSaleDebitNoteModify.Name = "menuPriceDiffSaleDebitNoteModify"
        Me.menuPriceDiffSaleDebitNoteModify.Size = New System.Drawing.Size(255, 28)
        Me.menuPriceDiffSaleDebitNoteModify.Text = "Debit Note Modify"
        'menuPriceDiffSaleCreditNoteModify
        Me.menuPriceDiffSaleCreditNoteModify.Name = "menuPriceDiffSaleCreditNoteModify"
        Me.menuPriceDiffSaleCreditNoteModify.Size = New System.Drawing.Size(255, 28)
        Me.menuPriceDiffSaleCreditNoteModify.Text = "Credit Note Modify"
        'menuPriceDiffPurchase
        Me.menuPriceDiffPurchase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPriceDiffPurchaseCreditNoteNew, Me.menuPriceDiffPurchaseDebitNoteNew, Me.ToolStripSeparator90, Me.menuPriceDiffPurchaseCreditNoteModify, Me.menuPriceDiffPurchaseDebitNoteModify})
        Me.menuPriceDiffPurchase.Name = "menuPriceDiffPurchase"
        Me.menuPriceDiffPurchase.Size = New System.Drawing.Size(358, 28)
        Me.menuPriceDiffPurchase.Text = "Price Difference Purchase"
        'menuPriceDiffPurchaseCreditNoteNew
        Me.menuPriceDiffPurchaseCreditNoteNew.Name = "menuPriceDiffPurchaseCreditNoteNew"
        Me.menuPriceDiffPurchaseCreditNoteNew.Size = New System.Drawing.Size(255, 28)
        Me.menuPriceDiffPurchaseCreditNoteNew.Text = "Credit Note"
        'menuPriceDiffPurchaseDebitNoteNew
        Me.menuPriceDiffPurchaseDebitNoteNew.Name = "menuPriceDiffPurchaseDebitNoteNew"
        Me.menuPriceDiffPurchaseDebitNoteNew.Size = New System.Drawing.Size(255, 28)
        Me.menuPriceDiffPurchaseDebitNoteNew.Text = "Debit Note"
        'ToolStripSeparator90
        Me.ToolStripSeparator90.Name = "ToolStripSeparator90"
        Me.ToolStripSeparator90.Size = New System.Drawing.Size(252, 6)
        'menuPriceDiffPurchaseCreditNoteModify
        Me.menuPriceDiffPurchaseCreditNoteModify.Name = "menuPriceDiffPurchaseCreditNoteModify"
        Me.menuPriceDiffPurchaseCreditNoteModify.Size = New System.Drawing.Size(255, 28)
        Me.menuPriceDiffPurchaseCreditNoteModify.Text = "Credit Note Modify"
        'menuPriceDiffPurchaseDebitNoteModify
        Me.menuPriceDiffPurchaseDebitNoteModify.Name = "menuPriceDiffPurchaseDebitNoteModify"
        Me.menuPriceDiffPurchaseDebitNoteModify.Size = New System.Drawing.Size(255, 28)
        Me.menuPriceDiffPurchaseDebitNoteModify.Text = "Debit Note Modify"
        'menuOtherIssue
        Me.menuOtherIssue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newIssueMenu, Me.modifyIssueMenu})
        Me.menuOtherIssue.Name = "menuOtherIssue"
        Me.menuOtherIssue.Size = New System.Drawing.Size(358, 28)
        Me.menuOtherIssue.Tag = "Other Issue|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuOtherIssue.Text = "Other Issue"
        'newIssueMenu
        Me.newIssueMenu.Name = "newIssueMenu"
        Me.newIssueMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.newIssueMenu.Size = New System.Drawing.Size(254, 28)
        Me.newIssueMenu.Text = "&New"
        'modifyIssueMenu
        Me.modifyIssueMenu.Name = "modifyIssueMenu"
        Me.modifyIssueMenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.modifyIssueMenu.Size = New System.Drawing.Size(254, 28)
        Me.modifyIssueMenu.Text = "&Modify"
        'menuOtherReceive
        Me.menuOtherReceive.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newReceiveMenu, Me.modifyReceiveMenu})
        Me.menuOtherReceive.Name = "menuOtherReceive"
        Me.menuOtherReceive.Size = New System.Drawing.Size(358, 28)
        Me.menuOtherReceive.Tag = "Other Receive|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuOtherReceive.Text = "Other Receive"
        'newReceiveMenu
        Me.newReceiveMenu.Name = "newReceiveMenu"
        Me.newReceiveMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.newReceiveMenu.Size = New System.Drawing.Size(255, 28)
        Me.newReceiveMenu.Text = "&New"
        'modifyReceiveMenu
        Me.modifyReceiveMenu.Name = "modifyReceiveMenu"
        Me.modifyReceiveMenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.modifyReceiveMenu.Size = New System.Drawing.Size(255, 28)
        Me.modifyReceiveMenu.Text = "&Modify"
        'ToolStripSeparator21
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(355, 6)
        'menuSalesOrder
        Me.menuSalesOrder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newSalOrdermenu, Me.modifySalOrdermenu, Me.SeperatorSaleOrderImport, Me.menuSaleOrderImport, Me.menuGeneralAccounts, Me.ToolStripSeparator67, Me.menuSaleOrderTracker})
        Me.menuSalesOrder.Name = "menuSalesOrder"
        Me.menuSalesOrder.Size = New System.Drawing.Size(358, 28)
        Me.menuSalesOrder.Tag = "Sales Order|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuSalesOrder.Text = "Sales Order"
        'newSalOrdermenu
        Me.newSalOrdermenu.Name = "newSalOrdermenu"
        Me.newSalOrdermenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.newSalOrdermenu.Size = New System.Drawing.Size(254, 28)
        Me.newSalOrdermenu.Text = "&New"
        'modifySalOrdermenu
        Me.modifySalOrdermenu.Name = "modifySalOrdermenu"
        Me.modifySalOrdermenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.modifySalOrdermenu.Size = New System.Drawing.Size(254, 28)
        Me.modifySalOrdermenu.Text = "&Modify"
        'SeperatorSaleOrderImport
        Me.SeperatorSaleOrderImport.Name = "SeperatorSaleOrderImport"
        Me.SeperatorSaleOrderImport.Size = New System.Drawing.Size(251, 6)
        'menuSaleOrderImport
        Me.menuSaleOrderImport.Name = "menuSaleOrderImport"
        Me.menuSaleOrderImport.Size = New System.Drawing.Size(254, 28)
        Me.menuSaleOrderImport.Text = "Import Sale Order"
        'menuGeneralAccounts
        Me.menuGeneralAccounts.Name = "menuGeneralAccounts"
        Me.menuGeneralAccounts.Size = New System.Drawing.Size(254, 28)
        Me.menuGeneralAccounts.Text = "General Accounts"
        'ToolStripSeparator67
        Me.ToolStripSeparator67.Name = "ToolStripSeparator67"
        Me.ToolStripSeparator67.Size = New System.Drawing.Size(251, 6)
        'menuSaleOrderTracker
        Me.menuSaleOrderTracker.Name = "menuSaleOrderTracker"
        Me.menuSaleOrderTracker.Size = New System.Drawing.Size(254, 28)
        Me.menuSaleOrderTracker.Text = "Order Tracker"
        'menuPurchaseOrder
        Me.menuPurchaseOrder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newPurOrderMenu, Me.modifyPurOrdermenu})
        Me.menuPurchaseOrder.Name = "menuPurchaseOrder"
        Me.menuPurchaseOrder.Size = New System.Drawing.Size(358, 28)
        Me.menuPurchaseOrder.Tag = "Purchase Order|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuPurchaseOrder.Text = "Purchase Order"
        'newPurOrderMenu
        Me.newPurOrderMenu.Name = "newPurOrderMenu"
        Me.newPurOrderMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.newPurOrderMenu.Size = New System.Drawing.Size(252, 28)
        Me.newPurOrderMenu.Text = "&New"
        'modifyPurOrdermenu
        Me.modifyPurOrdermenu.Name = "modifyPurOrdermenu"
        Me.modifyPurOrdermenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.modifyPurOrdermenu.Size = New System.Drawing.Size(252, 28)
        Me.modifyPurOrdermenu.Text = "&Modify"
        'MenuVehicleDetails
        Me.MenuVehicleDetails.Name = "MenuVehicleDetails"
        Me.MenuVehicleDetails.Size = New System.Drawing.Size(358, 28)
        Me.MenuVehicleDetails.Text = "Vehicle Details"
        'menuLoanDetails
        Me.menuLoanDetails.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCreateALoan, Me.menuListofLoans, Me.ToolStripSeparator83, Me.menuNonStarterLoanList, Me.MenuCeasedLoanList, Me.ToolStripSeparator84, Me.MenuLoanForeClosure, Me.MenuLoanListForeClosure, Me.ToolStripSeparator85, Me.MenuLoanPenaltyCharge, Me.MenuLoanPenaltyChargeList, Me.ToolStripSeparator91, Me.MenuLoanDueEmiSummaryList})
        Me.menuLoanDetails.Name = "menuLoanDetails"
        Me.menuLoanDetails.Size = New System.Drawing.Size(126, 28)
        Me.menuLoanDetails.Text = "Loan Details"
        'menuCreateALoan
        Me.menuCreateALoan.Name = "menuCreateALoan"
        Me.menuCreateALoan.Size = New System.Drawing.Size(362, 28)
        Me.menuCreateALoan.Text = "Create A Loan"
        'menuListofLoans
        Me.menuListofLoans.Name = "menuListofLoans"
        Me.menuListofLoans.Size = New System.Drawing.Size(362, 28)
        Me.menuListofLoans.Text = "List of Loans"
        'ToolStripSeparator83
        Me.ToolStripSeparator83.Name = "ToolStripSeparator83"
        Me.ToolStripSeparator83.Size = New System.Drawing.Size(359, 6)
        'menuNonStarterLoanList
        Me.menuNonStarterLoanList.Name = "menuNonStarterLoanList"
        Me.menuNonStarterLoanList.Size = New System.Drawing.Size(362, 28)
        Me.menuNonStarterLoanList.Text = "Non Starter Loan List"
        'MenuCeasedLoanList
        Me.MenuCeasedLoanList.Name = "MenuCeasedLoanList"
        Me.MenuCeasedLoanList.Size = New System.Drawing.Size(362, 28)
        Me.MenuCeasedLoanList.Text = "Ceased Loan List"
        'ToolStripSeparator84
        Me.ToolStripSeparator84.Name = "ToolStripSeparator84"
        Me.ToolStripSeparator84.Size = New System.Drawing.Size(359, 6)
        'MenuLoanForeClosure
        Me.MenuLoanForeClosure.Name = "MenuLoanForeClosure"
        Me.MenuLoanForeClosure.Size = New System.Drawing.Size(362, 28)
        Me.MenuLoanForeClosure.Text = "Loan Foreclosure"
        'MenuLoanListForeClosure
        Me.MenuLoanListForeClosure.Name = "MenuLoanListForeClosure"
        Me.MenuLoanListForeClosure.Size = New System.Drawing.Size(362, 28)
        Me.MenuLoanListForeClosure.Text = "List of Loan Foreclosure"
        'ToolStripSeparator85
        Me.ToolStripSeparator85.Name = "ToolStripSeparator85"
        Me.ToolStripSeparator85.Size = New System.Drawing.Size(359, 6)
        'MenuLoanPenaltyCharge
        Me.MenuLoanPenaltyCharge.Name = "MenuLoanPenaltyCharge"
        Me.MenuLoanPenaltyCharge.Size = New System.Drawing.Size(362, 28)
        Me.MenuLoanPenaltyCharge.Text = "Charge Penalty to Defaulter EMI"
        'MenuLoanPenaltyChargeList
        Me.MenuLoanPenaltyChargeList.Name = "MenuLoanPenaltyChargeList"
        Me.MenuLoanPenaltyChargeList.Size = New System.Drawing.Size(362, 28)
        Me.MenuLoanPenaltyChargeList.Text = "List of Penalty Charged"
        'ToolStripSeparator91
        Me.ToolStripSeparator91.Name = "ToolStripSeparator91"
        Me.ToolStripSeparator91.Size = New System.Drawing.Size(359, 6)
        'MenuLoanDueEmiSummaryList
        Me.MenuLoanDueEmiSummaryList.Name = "MenuLoanDueEmiSummaryList"
        Me.MenuLoanDueEmiSummaryList.Size = New System.Drawing.Size(362, 28)
        Me.MenuLoanDueEmiSummaryList.Text = "Due EMI Summary List"
        'brickstran
        Me.brickstran.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.dailybricksmenu, Me.menuBricksManuf, Me.menuLaborInReport, Me.menuLaborOutReport, Me.menuManufReport})
        Me.brickstran.Name = "brickstran"
        Me.brickstran.Size = New System.Drawing.Size(173, 28)
        Me.brickstran.Tag = "&Bricks Transaction|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.brickstran.Text = "&Bricks Transaction"
        'dailybricksmenu
        Me.dailybricksmenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newdailybricksmenu, Me.modifydailybricksmenu})
        Me.dailybricksmenu.Name = "dailybricksmenu"
        Me.dailybricksmenu.Size = New System.Drawing.Size(271, 28)
        Me.dailybricksmenu.Tag = "Daily Bricks|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.dailybricksmenu.Text = "Bricks Manufacturing"
        'newdailybricksmenu
        Me.newdailybricksmenu.Name = "newdailybricksmenu"
        Me.newdailybricksmenu.Size = New System.Drawing.Size(180, 28)
        Me.newdailybricksmenu.Tag = "New Entry|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.newdailybricksmenu.Text = "New Entry"
        'modifydailybricksmenu
        Me.modifydailybricksmenu.Name = "modifydailybricksmenu"
        Me.modifydailybricksmenu.Size = New System.Drawing.Size(180, 28)
        Me.modifydailybricksmenu.Tag = "Modify |(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.modifydailybricksmenu.Text = "Modify "
        'menuBricksManuf
        Me.menuBricksManuf.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuBricksManufNew, Me.menuBricksManufModify})
        Me.menuBricksManuf.Name = "menuBricksManuf"
        Me.menuBricksManuf.Size = New System.Drawing.Size(271, 28)
        Me.menuBricksManuf.Text = "Daily Bricks"
        'menuBricksManufNew
        Me.menuBricksManufNew.Name = "menuBricksManufNew"
        Me.menuBricksManufNew.Size = New System.Drawing.Size(153, 28)
        Me.menuBricksManufNew.Text = "New"
        'menuBricksManufModify
        Me.menuBricksManufModify.Name = "menuBricksManufModify"
        Me.menuBricksManufModify.Size = New System.Drawing.Size(153, 28)
        Me.menuBricksManufModify.Text = "Modify"
        'menuLaborInReport
        Me.menuLaborInReport.Name = "menuLaborInReport"
        Me.menuLaborInReport.Size = New System.Drawing.Size(271, 28)
        Me.menuLaborInReport.Tag = "Labor In Report|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuLaborInReport.Text = "Labor In Report"
        'menuLaborOutReport
        Me.menuLaborOutReport.Name = "menuLaborOutReport"
        Me.menuLaborOutReport.Size = New System.Drawing.Size(271, 28)
        Me.menuLaborOutReport.Tag = "Labor Out Report|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuLaborOutReport.Text = "Labor Out Report"
        'menuManufReport
        Me.menuManufReport.Name = "menuManufReport"
        Me.menuManufReport.Size = New System.Drawing.Size(271, 28)
        Me.menuManufReport.Tag = "Manufacturer Report|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuManufReport.Text = "Manufacturer Report"
        'menuOPD
        Me.menuOPD.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOpdTransaction, Me.menuOpdReports})
        Me.menuOPD.Name = "menuOPD"
        Me.menuOPD.Size = New System.Drawing.Size(71, 28)
        Me.menuOPD.Text = "O.P.D."
        'menuOpdTransaction
        Me.menuOpdTransaction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOpdNew, Me.menuOpdRegister})
        Me.menuOpdTransaction.Name = "menuOpdTransaction"
        Me.menuOpdTransaction.Size = New System.Drawing.Size(190, 28)
        Me.menuOpdTransaction.Text = "Transaction"
        'menuOpdNew
        Me.menuOpdNew.Name = "menuOpdNew"
        Me.menuOpdNew.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menuOpdNew.Size = New System.Drawing.Size(289, 28)
        Me.menuOpdNew.Text = "New O.P.D."
        'menuOpdRegister
        Me.menuOpdRegister.Name = "menuOpdRegister"
        Me.menuOpdRegister.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.menuOpdRegister.Size = New System.Drawing.Size(289, 28)
        Me.menuOpdRegister.Text = "O.P.D. Register"
        'menuOpdReports
        Me.menuOpdReports.Name = "menuOpdReports"
        Me.menuOpdReports.Size = New System.Drawing.Size(190, 28)
        Me.menuOpdReports.Text = "Reports"
        'menuIPD
        Me.menuIPD.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuIPDTransaction, Me.menuIpdReports})
        Me.menuIPD.Name = "menuIPD"
        Me.menuIPD.Size = New System.Drawing.Size(63, 28)
        Me.menuIPD.Text = "I.P.D."
        'menuIPDTransaction
        Me.menuIPDTransaction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuIPDRegistration, Me.menuIPDregister})
        Me.menuIPDTransaction.Name = "menuIPDTransaction"
        Me.menuIPDTransaction.Size = New System.Drawing.Size(190, 28)
        Me.menuIPDTransaction.Text = "Transaction"
        'menuIPDRegistration
        Me.menuIPDRegistration.Name = "menuIPDRegistration"
        Me.menuIPDRegistration.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.menuIPDRegistration.Size = New System.Drawing.Size(269, 28)
        Me.menuIPDRegistration.Text = "IPD Registration"
        'menuIPDregister
        Me.menuIPDregister.Name = "menuIPDregister"
        Me.menuIPDregister.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.menuIPDregister.Size = New System.Drawing.Size(269, 28)
        Me.menuIPDregister.Text = "IPD Register"
        'menuIpdReports
        Me.menuIpdReports.Name = "menuIpdReports"
        Me.menuIpdReports.Size = New System.Drawing.Size(190, 28)
        Me.menuIpdReports.Text = "Reports"
        'menuDiagnosis
        Me.menuDiagnosis.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDiagnosisMaster, Me.menuDiagnosisTransaction, Me.menuDiagnosisReports})
        Me.menuDiagnosis.Name = "menuDiagnosis"
        Me.menuDiagnosis.Size = New System.Drawing.Size(117, 28)
        Me.menuDiagnosis.Text = "Diagnostics"
        'menuDiagnosisMaster
        Me.menuDiagnosisMaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDiagnosisTestMaster, Me.menuDiagnosisCategaryMaster, Me.menuDiagnosisSubSpecialityMaster, Me.menuDiagnosisLabMaster})
        Me.menuDiagnosisMaster.Name = "menuDiagnosisMaster"
        Me.menuDiagnosisMaster.Size = New System.Drawing.Size(190, 28)
        Me.menuDiagnosisMaster.Text = "Master"
        'menuDiagnosisTestMaster
        Me.menuDiagnosisTestMaster.Name = "menuDiagnosisTestMaster"
        Me.menuDiagnosisTestMaster.Size = New System.Drawing.Size(273, 28)
        Me.menuDiagnosisTestMaster.Text = "Test Master"
        'menuDiagnosisCategaryMaster
        Me.menuDiagnosisCategaryMaster.Name = "menuDiagnosisCategaryMaster"
        Me.menuDiagnosisCategaryMaster.Size = New System.Drawing.Size(273, 28)
        Me.menuDiagnosisCategaryMaster.Text = "Categary Master"
        'menuDiagnosisSubSpecialityMaster
        Me.menuDiagnosisSubSpecialityMaster.Name = "menuDiagnosisSubSpecialityMaster"
        Me.menuDiagnosisSubSpecialityMaster.Size = New System.Drawing.Size(273, 28)
        Me.menuDiagnosisSubSpecialityMaster.Text = "Sub Speciality Master"
        'menuDiagnosisLabMaster
        Me.menuDiagnosisLabMaster.Name = "menuDiagnosisLabMaster"
        Me.menuDiagnosisLabMaster.Size = New System.Drawing.Size(273, 28)
        Me.menuDiagnosisLabMaster.Text = "Lab Master"
        'menuDiagnosisTransaction
        Me.menuDiagnosisTransaction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDiagnosisLabRegistration, Me.menuDiagnosisLabRegister, Me.ToolStripSeparator57, Me.menuDiagnosisLabTestValue})
        Me.menuDiagnosisTransaction.Name = "menuDiagnosisTransaction"
        Me.menuDiagnosisTransaction.Size = New System.Drawing.Size(190, 28)
        Me.menuDiagnosisTransaction.Text = "Transaction"
        'menuDiagnosisLabRegistration
        Me.menuDiagnosisLabRegistration.Name = "menuDiagnosisLabRegistration"
        Me.menuDiagnosisLabRegistration.Size = New System.Drawing.Size(228, 28)
        Me.menuDiagnosisLabRegistration.Text = "Lab Registration"
        'menuDiagnosisLabRegister
        Me.menuDiagnosisLabRegister.Name = "menuDiagnosisLabRegister"
        Me.menuDiagnosisLabRegister.Size = New System.Drawing.Size(228, 28)
        Me.menuDiagnosisLabRegister.Text = "Lab Register"
        'ToolStripSeparator57
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        Me.ToolStripSeparator57.Size = New System.Drawing.Size(225, 6)
        'menuDiagnosisLabTestValue
        Me.menuDiagnosisLabTestValue.Name = "menuDiagnosisLabTestValue"
        Me.menuDiagnosisLabTestValue.Size = New System.Drawing.Size(228, 28)
        Me.menuDiagnosisLabTestValue.Text = "Lab Test Value"
        'menuDiagnosisReports
        Me.menuDiagnosisReports.Name = "menuDiagnosisReports"
        Me.menuDiagnosisReports.Size = New System.Drawing.Size(190, 28)
        Me.menuDiagnosisReports.Text = "Reports"
        'LicenceMenu
        Me.LicenceMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LicenceNewMenu, Me.LicenceModifyMenu})
        Me.LicenceMenu.Name = "LicenceMenu"
        Me.LicenceMenu.Size = New System.Drawing.Size(84, 28)
        Me.LicenceMenu.Text = "Licence"
        'LicenceNewMenu
        Me.LicenceNewMenu.Name = "LicenceNewMenu"
        Me.LicenceNewMenu.Size = New System.Drawing.Size(218, 28)
        Me.LicenceNewMenu.Text = "New Licence"
        'LicenceModifyMenu
        Me.LicenceModifyMenu.Name = "LicenceModifyMenu"
        Me.LicenceModifyMenu.Size = New System.Drawing.Size(218, 28)
        Me.LicenceModifyMenu.Text = "Modify Licence"
        'Payroll
        Me.Payroll.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPayrollEmployee, Me.menuPayrollSalary, Me.menuPayrollSalaryTemplate})
        Me.Payroll.Name = "Payroll"
        Me.Payroll.Size = New System.Drawing.Size(81, 28)
        Me.Payroll.Text = "Payroll"
        'menuPayrollEmployee
        Me.menuPayrollEmployee.Name = "menuPayrollEmployee"
        Me.menuPayrollEmployee.Size = New System.Drawing.Size(234, 28)
        Me.menuPayrollEmployee.Text = "Emplyee Master"
        'menuPayrollSalary
        Me.menuPayrollSalary.Name = "menuPayrollSalary"
        Me.menuPayrollSalary.Size = New System.Drawing.Size(234, 28)
        Me.menuPayrollSalary.Text = "Attendance"
        'menuPayrollSalaryTemplate
        Me.menuPayrollSalaryTemplate.Name = "menuPayrollSalaryTemplate"
        Me.menuPayrollSalaryTemplate.Size = New System.Drawing.Size(234, 28)
        Me.menuPayrollSalaryTemplate.Text = "Salary Templates"
        'accounts
        Me.accounts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuvoucherentrysystem, Me.singleaccounts, Me.ToolStripSeparator6, Me.menuPayroll, Me.ToolStripSeparator51, Me.menuPDCReceipt, Me.menuPDCPayment, Me.ToolStripSeparator8, Me.menuChequeDeposited, Me.menuChequeClear, Me.ToolStripSeparator9, Me.menuAdvanceCheque, Me.menuChequeDishonored, Me.ToolStripSeparator14, Me.menuPlannings, Me.menuImportReceiptFromApp, Me.menuImportPaymentFromApp})
        Me.accounts.Name = "accounts"
        Me.accounts.Size = New System.Drawing.Size(100, 28)
        Me.accounts.Tag = "&Accounts|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.accounts.Text = "&Accounts"
        'menuvoucherentrysystem
        Me.menuvoucherentrysystem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menureceipt, Me.menupayment, Me.menujournal, Me.menuDebitNote, Me.menuCreditNote, Me.menuContra, Me.menuSalesAccounts, Me.menuPurchaseAccount, Me.menuTDSJournal, Me.menuIntrestJournal, Me.ToolStripSeparator70, Me.menuAccountsGSTinput, Me.menuAccountsGSToutput, Me.menuAccountsGSTdebit, Me.menuAccountsGSTcredit, Me.ToolStripSeparator86, Me.menuAccountsGSTReverseCharge, Me.menuAccountsGSTReversal})
        Me.menuvoucherentrysystem.Name = "menuvoucherentrysystem"
        Me.menuvoucherentrysystem.Size = New System.Drawing.Size(340, 28)
        Me.menuvoucherentrysystem.Tag = "&Voucher Entry System|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuvoucherentrysystem.Text = "&Voucher Entry System"
        'menureceipt
        Me.menureceipt.Name = "menureceipt"
        Me.menureceipt.Size = New System.Drawing.Size(343, 28)
        Me.menureceipt.Tag = "&Receipt Voucher|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menureceipt.Text = "&Receipt Voucher"
        'menupayment
        Me.menupayment.Name = "menupayment"
        Me.menupayment.Size = New System.Drawing.Size(343, 28)
        Me.menupayment.Tag = "&Payment Voucher|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menupayment.Text = "&Payment Voucher"
        'menujournal
        Me.menujournal.Name = "menujournal"
        Me.menujournal.Size = New System.Drawing.Size(343, 28)
        Me.menujournal.Tag = "&Journal Voucher|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menujournal.Text = "&Journal Voucher"
        'menuDebitNote
        Me.menuDebitNote.Name = "menuDebitNote"
        Me.menuDebitNote.Size = New System.Drawing.Size(343, 28)
        Me.menuDebitNote.Tag = "&Debit Note|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuDebitNote.Text = "&Debit Note"
        'menuCreditNote
        Me.menuCreditNote.Name = "menuCreditNote"
        Me.menuCreditNote.Size = New System.Drawing.Size(343, 28)
        Me.menuCreditNote.Tag = "&Credit Note|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuCreditNote.Text = "&Credit Note"
        'menuContra
        Me.menuContra.Name = "menuContra"
        Me.menuContra.Size = New System.Drawing.Size(343, 28)
        Me.menuContra.Tag = "&Contra|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuContra.Text = "&Contra"
        'menuSalesAccounts
        Me.menuSalesAccounts.Name = "menuSalesAccounts"
        Me.menuSalesAccounts.Size = New System.Drawing.Size(343, 28)
        Me.menuSalesAccounts.Tag = "&Sales|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuSalesAccounts.Text = "&Sales"
        'menuPurchaseAccount
        Me.menuPurchaseAccount.Name = "menuPurchaseAccount"
        Me.menuPurchaseAccount.Size = New System.Drawing.Size(343, 28)
        Me.menuPurchaseAccount.Tag = "&Purchase|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuPurchaseAccount.Text = "&Purchase"
        'menuTDSJournal
        Me.menuTDSJournal.Name = "menuTDSJournal"
        Me.menuTDSJournal.Size = New System.Drawing.Size(343, 28)
        Me.menuTDSJournal.Tag = "&TDS Journal|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuTDSJournal.Text = "&TDS Journal"
        'menuIntrestJournal
        Me.menuIntrestJournal.Name = "menuIntrestJournal"
        Me.menuIntrestJournal.Size = New System.Drawing.Size(343, 28)
        Me.menuIntrestJournal.Tag = "&Intrest Journal|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuIntrestJournal.Text = "&Intrest Journal"
        'ToolStripSeparator70
        Me.ToolStripSeparator70.Name = "ToolStripSeparator70"
        Me.ToolStripSeparator70.Size = New System.Drawing.Size(340, 6)
        'menuAccountsGSTinput
        Me.menuAccountsGSTinput.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuAccountsGSTinput.ForeColor = System.Drawing.Color.DodgerBlue
        Me.menuAccountsGSTinput.Name = "menuAccountsGSTinput"
        Me.menuAccountsGSTinput.Size = New System.Drawing.Size(343, 28)
        Me.menuAccountsGSTinput.Text = "Input GST (Exp. && Others)"
        'menuAccountsGSToutput
        Me.menuAccountsGSToutput.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.menuAccountsGSToutput.ForeColor = System.Drawing.Color.DodgerBlue
        Me.menuAccountsGSToutput.Name = "menuAccountsGSToutput"
        Me.menuAccountsGSToutput.Size = New System.Drawing.Size(343, 28)
        Me.menuAccountsGSToutput.Text = "Output GST (Services)"
        'menuAccountsGSTdebit
        Me.menuAccountsGSTdebit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAccountsGSTdebitSales, Me.menuAccountsGSTdebitPurchase})
        Me.menuAccountsGSTdebit.Name = "menuAccountsGSTdebit"
        Me.menuAccountsGSTdebit.Size = New System.Drawing.Size(343, 28)
        Me.menuAccountsGSTdebit.Text = "GST Debit Note"
        'menuAccountsGSTdebitSales
        Me.menuAccountsGSTdebitSales.Name = "menuAccountsGSTdebitSales"
        Me.menuAccountsGSTdebitSales.Size = New System.Drawing.Size(276, 28)
        Me.menuAccountsGSTdebitSales.Text = "Debit Note - Sales"
        'menuAccountsGSTdebitPurchase
        Me.menuAccountsGSTdebitPurchase.Name = "menuAccountsGSTdebitPurchase"
        Me.menuAccountsGSTdebitPurchase.Size = New System.Drawing.Size(276, 28)
        Me.menuAccountsGSTdebitPurchase.Text = "Debit Note - Purchase"
        'menuAccountsGSTcredit
        Me.menuAccountsGSTcredit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAccountsGSTcreditSales, Me.menuAccountsGSTcreditPurchase})
        Me.menuAccountsGSTcredit.Name = "menuAccountsGSTcredit"
        Me.menuAccountsGSTcredit.Size = New System.Drawing.Size(343, 28)
        Me.menuAccountsGSTcredit.Text = "GST Credit Note"
        'menuAccountsGSTcreditSales
        Me.menuAccountsGSTcreditSales.Name = "menuAccountsGSTcreditSales"
        Me.menuAccountsGSTcreditSales.Size = New System.Drawing.Size(282, 28)
        Me.menuAccountsGSTcreditSales.Text = "Credit Note - Sales"
        'menuAccountsGSTcreditPurchase
        Me.menuAccountsGSTcreditPurchase.Name = "menuAccountsGSTcreditPurchase"
        Me.menuAccountsGSTcreditPurchase.Size = New System.Drawing.Size(282, 28)
        Me.menuAccountsGSTcreditPurchase.Text = "Credit Note - Purchase"
        'ToolStripSeparator86
        Me.ToolStripSeparator86.Name = "ToolStripSeparator86"
        Me.ToolStripSeparator86.Size = New System.Drawing.Size(340, 6)
        'menuAccountsGSTReverseCharge
        Me.menuAccountsGSTReverseCharge.Name = "menuAccountsGSTReverseCharge"
        Me.menuAccountsGSTReverseCharge.Size = New System.Drawing.Size(343, 28)
        Me.menuAccountsGSTReverseCharge.Text = "GST Reverse Charge"
        'menuAccountsGSTReversal
        Me.menuAccountsGSTReversal.Name = "menuAccountsGSTReversal"
        Me.menuAccountsGSTReversal.Size = New System.Drawing.Size(343, 28)
        Me.menuAccountsGSTReversal.Text = "GST Reversal"
        'singleaccounts
        Me.singleaccounts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.singleaccountsentry, Me.singleaccountsStud, Me.menuSingleEntryOthers})
        Me.singleaccounts.Name = "singleaccounts"
        Me.singleaccounts.Size = New System.Drawing.Size(340, 28)
        Me.singleaccounts.Tag = "&Single Entry System|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.singleaccounts.Text = "&Single Entry System"
        'singleaccountsentry
        Me.singleaccountsentry.Name = "singleaccountsentry"
        Me.singleaccountsentry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.singleaccountsentry.Size = New System.Drawing.Size(353, 28)
        Me.singleaccountsentry.Tag = "Single Entry|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0){^A}"
        Me.singleaccountsentry.Text = "Single Entry"
        'singleaccountsStud
        Me.singleaccountsStud.Name = "singleaccountsStud"
        Me.singleaccountsStud.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.singleaccountsStud.Size = New System.Drawing.Size(353, 28)
        Me.singleaccountsStud.Tag = "Single Entry for Student|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0){^B}"
        Me.singleaccountsStud.Text = "Single Entry for Student"
        'menuSingleEntryOthers
        Me.menuSingleEntryOthers.Name = "menuSingleEntryOthers"
        Me.menuSingleEntryOthers.Size = New System.Drawing.Size(353, 28)
        Me.menuSingleEntryOthers.Text = "Single Entry Others"
        'ToolStripSeparator6
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(337, 6)
        'menuPayroll
        Me.menuPayroll.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPayrollAttendence})
        Me.menuPayroll.Name = "menuPayroll"
        Me.menuPayroll.Size = New System.Drawing.Size(340, 28)
        Me.menuPayroll.Text = "Payroll"
        'menuPayrollAttendence
        Me.menuPayrollAttendence.Name = "menuPayrollAttendence"
        Me.menuPayrollAttendence.Size = New System.Drawing.Size(189, 28)
        Me.menuPayrollAttendence.Text = "Attendence"
        'ToolStripSeparator51
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        Me.ToolStripSeparator51.Size = New System.Drawing.Size(337, 6)
        'menuPDCReceipt
        Me.menuPDCReceipt.Name = "menuPDCReceipt"
        Me.menuPDCReceipt.Size = New System.Drawing.Size(340, 28)
        Me.menuPDCReceipt.Text = "P.D.Cheque Receipt"
        'menuPDCPayment
        Me.menuPDCPayment.Name = "menuPDCPayment"
        Me.menuPDCPayment.Size = New System.Drawing.Size(340, 28)
        Me.menuPDCPayment.Text = "P.D.Cheque Payment"
        'ToolStripSeparator8
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(337, 6)
        'menuChequeDeposited
        Me.menuChequeDeposited.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuChequeReceiptDepositeSlip, Me.menuChequeReceiptDepositeReport, Me.menuChequeReceiptDateWise, Me.menuChequeReceiptSingleParty, Me.menuChequeReceiptAllParty})
        Me.menuChequeDeposited.Name = "menuChequeDeposited"
        Me.menuChequeDeposited.Size = New System.Drawing.Size(340, 28)
        Me.menuChequeDeposited.Text = "Cheque Deposite"
        'menuChequeReceiptDepositeSlip
        Me.menuChequeReceiptDepositeSlip.Name = "menuChequeReceiptDepositeSlip"
        Me.menuChequeReceiptDepositeSlip.Size = New System.Drawing.Size(299, 28)
        Me.menuChequeReceiptDepositeSlip.Text = "Cheque Deposite Slip"
        'menuChequeReceiptDepositeReport
        Me.menuChequeReceiptDepositeReport.Name = "menuChequeReceiptDepositeReport"
        Me.menuChequeReceiptDepositeReport.Size = New System.Drawing.Size(299, 28)
        Me.menuChequeReceiptDepositeReport.Text = "Cheque Deposite Report"
        'menuChequeReceiptDateWise
        Me.menuChequeReceiptDateWise.Name = "menuChequeReceiptDateWise"
        Me.menuChequeReceiptDateWise.Size = New System.Drawing.Size(299, 28)
        Me.menuChequeReceiptDateWise.Text = "Date Wise Cheque"
        'menuChequeReceiptSingleParty
        Me.menuChequeReceiptSingleParty.Name = "menuChequeReceiptSingleParty"
        Me.menuChequeReceiptSingleParty.Size = New System.Drawing.Size(299, 28)
        Me.menuChequeReceiptSingleParty.Text = "Single Party Cheques"
        'menuChequeReceiptAllParty
        Me.menuChequeReceiptAllParty.Name = "menuChequeReceiptAllParty"
        Me.menuChequeReceiptAllParty.Size = New System.Drawing.Size(299, 28)
        Me.menuChequeReceiptAllParty.Text = "All Party Cheque"
        'menuChequeClear
        Me.menuChequeClear.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuChequePaymentSlip, Me.menuChequePaymentReport, Me.menuChequePaymentDateWise, Me.menuChequePaymentSingleParty, Me.menuChequePaymentAllParty})
        Me.menuChequeClear.Name = "menuChequeClear"
        Me.menuChequeClear.Size = New System.Drawing.Size(340, 28)
        Me.menuChequeClear.Text = "Cheque Clearence"
        'menuChequePaymentSlip
        Me.menuChequePaymentSlip.Name = "menuChequePaymentSlip"
        Me.menuChequePaymentSlip.Size = New System.Drawing.Size(307, 28)
        Me.menuChequePaymentSlip.Text = "Cheque Clearence Slip"
        'menuChequePaymentReport
        Me.menuChequePaymentReport.Name = "menuChequePaymentReport"
        Me.menuChequePaymentReport.Size = New System.Drawing.Size(307, 28)
        Me.menuChequePaymentReport.Text = "Cheque Clearence Report"
        'menuChequePaymentDateWise
        Me.menuChequePaymentDateWise.Name = "menuChequePaymentDateWise"
        Me.menuChequePaymentDateWise.Size = New System.Drawing.Size(307, 28)
        Me.menuChequePaymentDateWise.Text = "Date Wise Cheques"
        'menuChequePaymentSingleParty
        Me.menuChequePaymentSingleParty.Name = "menuChequePaymentSingleParty"
        Me.menuChequePaymentSingleParty.Size = New System.Drawing.Size(307, 28)
        Me.menuChequePaymentSingleParty.Text = "Single Party Cheques"
        'menuChequePaymentAllParty
        Me.menuChequePaymentAllParty.Name = "menuChequePaymentAllParty"
        Me.menuChequePaymentAllParty.Size = New System.Drawing.Size(307, 28)
        Me.menuChequePaymentAllParty.Text = "All Party Cheques"
        'ToolStripSeparator9
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(337, 6)
        'menuAdvanceCheque
        Me.menuAdvanceCheque.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAdvanceChequeSupplier, Me.menuAdvaceChequeCustomer, Me.ToolStripSeparator10, Me.menuAdvanceChequeSupplierDateWise, Me.menuAdvanceChequeSupplierSingle, Me.menuAdvanceChequeSupplierAll, Me.ToolStripSeparator11, Me.menuAdvanceChequeCustomerDateWise, Me.menuAdvanceChequeCustomerSingle, Me.menuAdvanceChequeCustomerAll})
        Me.menuAdvanceCheque.Name = "menuAdvanceCheque"
        Me.menuAdvanceCheque.Size = New System.Drawing.Size(340, 28)
        Me.menuAdvanceCheque.Text = "Advance Cheque"
        'menuAdvanceChequeSupplier
        Me.menuAdvanceChequeSupplier.Name = "menuAdvanceChequeSupplier"
        Me.menuAdvanceChequeSupplier.Size = New System.Drawing.Size(342, 28)
        Me.menuAdvanceChequeSupplier.Text = "To Supplier"
        'menuAdvaceChequeCustomer
        Me.menuAdvaceChequeCustomer.Name = "menuAdvaceChequeCustomer"
        Me.menuAdvaceChequeCustomer.Size = New System.Drawing.Size(342, 28)
        Me.menuAdvaceChequeCustomer.Text = "From Customer"
        'ToolStripSeparator10
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(339, 6)
        'menuAdvanceChequeSupplierDateWise
        Me.menuAdvanceChequeSupplierDateWise.Name = "menuAdvanceChequeSupplierDateWise"
        Me.menuAdvanceChequeSupplierDateWise.Size = New System.Drawing.Size(342, 28)
        Me.menuAdvanceChequeSupplierDateWise.Text = "Supplier Date Wise Cheques"
        'menuAdvanceChequeSupplierSingle
        Me.menuAdvanceChequeSupplierSingle.Name = "menuAdvanceChequeSupplierSingle"
        Me.menuAdvanceChequeSupplierSingle.Size = New System.Drawing.Size(342, 28)
        Me.menuAdvanceChequeSupplierSingle.Text = "Single Supplier Cheques"
        'menuAdvanceChequeSupplierAll
        Me.menuAdvanceChequeSupplierAll.Name = "menuAdvanceChequeSupplierAll"
        Me.menuAdvanceChequeSupplierAll.Size = New System.Drawing.Size(342, 28)
        Me.menuAdvanceChequeSupplierAll.Text = "All Supplier Cheques"
        'ToolStripSeparator11
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(339, 6)
        'menuAdvanceChequeCustomerDateWise
        Me.menuAdvanceChequeCustomerDateWise.Name = "menuAdvanceChequeCustomerDateWise"
        Me.menuAdvanceChequeCustomerDateWise.Size = New System.Drawing.Size(342, 28)
        Me.menuAdvanceChequeCustomerDateWise.Text = "Customer Date Wise Cheques"
        'menuAdvanceChequeCustomerSingle
        Me.menuAdvanceChequeCustomerSingle.Name = "menuAdvanceChequeCustomerSingle"
        Me.menuAdvanceChequeCustomerSingle.Size = New System.Drawing.Size(342, 28)
        Me.menuAdvanceChequeCustomerSingle.Text = "Single Customer Cheques"
        'menuAdvanceChequeCustomerAll
        Me.menuAdvanceChequeCustomerAll.Name = "menuAdvanceChequeCustomerAll"
        Me.menuAdvanceChequeCustomerAll.Size = New System.Drawing.Size(342, 28)
        Me.menuAdvanceChequeCustomerAll.Text = "All Customer Cheques"
        'menuChequeDishonored
        Me.menuChequeDishonored.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuChequeDishonoredSlip, Me.menuChequeDishonoredReport, Me.menuChequeDishonoredDateWise, Me.menuChequeDishonoredSignleParty, Me.menuChequeDishonoredAllParty})
        Me.menuChequeDishonored.Name = "menuChequeDishonored"
        Me.menuChequeDishonored.Size = New System.Drawing.Size(340, 28)
        Me.menuChequeDishonored.Text = "Cheque Dishonored"
        'menuChequeDishonoredSlip
        Me.menuChequeDishonoredSlip.Name = "menuChequeDishonoredSlip"
        Me.menuChequeDishonoredSlip.Size = New System.Drawing.Size(322, 28)
        Me.menuChequeDishonoredSlip.Text = "Cheque Dishonored"
        'menuChequeDishonoredReport
        Me.menuChequeDishonoredReport.Name = "menuChequeDishonoredReport"
        Me.menuChequeDishonoredReport.Size = New System.Drawing.Size(322, 28)
        Me.menuChequeDishonoredReport.Text = "Cheque Dishonored Report"
        'menuChequeDishonoredDateWise
        Me.menuChequeDishonoredDateWise.Name = "menuChequeDishonoredDateWise"
        Me.menuChequeDishonoredDateWise.Size = New System.Drawing.Size(322, 28)
        Me.menuChequeDishonoredDateWise.Text = "Date Wise Cheques"
        'menuChequeDishonoredSignleParty
        Me.menuChequeDishonoredSignleParty.Name = "menuChequeDishonoredSignleParty"
        Me.menuChequeDishonoredSignleParty.Size = New System.Drawing.Size(322, 28)
        Me.menuChequeDishonoredSignleParty.Text = "Single Party Cheques"
        'menuChequeDishonoredAllParty
        Me.menuChequeDishonoredAllParty.Name = "menuChequeDishonoredAllParty"
        Me.menuChequeDishonoredAllParty.Size = New System.Drawing.Size(322, 28)
        Me.menuChequeDishonoredAllParty.Text = "All Party Cheques"
        'ToolStripSeparator14
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(337, 6)
        'menuPlannings
        Me.menuPlannings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPlanningsFund, Me.menuPlanningsBank})
        Me.menuPlannings.Name = "menuPlannings"
        Me.menuPlannings.Size = New System.Drawing.Size(340, 28)
        Me.menuPlannings.Text = "Plannings"
        'menuPlanningsFund
        Me.menuPlanningsFund.Name = "menuPlanningsFund"
        Me.menuPlanningsFund.Size = New System.Drawing.Size(221, 28)
        Me.menuPlanningsFund.Text = "Fund Plannings"
        'menuPlanningsBank
        Me.menuPlanningsBank.Name = "menuPlanningsBank"
        Me.menuPlanningsBank.Size = New System.Drawing.Size(221, 28)
        Me.menuPlanningsBank.Text = "Bank Plannings"
        'menuImportReceiptFromApp
        Me.menuImportReceiptFromApp.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuImportReceiptFromApp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.menuImportReceiptFromApp.Name = "menuImportReceiptFromApp"
        Me.menuImportReceiptFromApp.Size = New System.Drawing.Size(340, 28)
        Me.menuImportReceiptFromApp.Text = "Import RECEIPT from App"
        'menuImportPaymentFromApp
        Me.menuImportPaymentFromApp.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuImportPaymentFromApp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.menuImportPaymentFromApp.Name = "menuImportPaymentFromApp"
        Me.menuImportPaymentFromApp.Size = New System.Drawing.Size(340, 28)
        Me.menuImportPaymentFromApp.Text = "Import PAYMENT from App"
        'books
        Me.books.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menucashbankbook, Me.sep3, Me.menustudent_ledger, Me.menuallledgers, Me.entrybooks, Me.menuSaleRegister, Me.menuPerchaseRegister, Me.menuTaxRegister, Me.menuGSTRegister, Me.menuCollectionInterest, Me.menuOutstanding, Me.menuDebtorsLedgers, Me.menuCreditorsLedger, Me.menuGroupwiseLedger, Me.menuDepriciation, Me.menuTFormatPrinting, Me.menuMultiPrinting, Me.menuBankReconciliation})
        Me.books.Name = "books"
        Me.books.Size = New System.Drawing.Size(147, 28)
        Me.books.Tag = "&Books of Account|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.books.Text = "Account &Books"
        'menucashbankbook
        Me.menucashbankbook.Name = "menucashbankbook"
        Me.menucashbankbook.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.menucashbankbook.Size = New System.Drawing.Size(324, 28)
        Me.menucashbankbook.Tag = "&Cash and Bank Book|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menucashbankbook.Text = "&Cash and Bank Book"
        'sep3
        Me.sep3.Name = "sep3"
        Me.sep3.Size = New System.Drawing.Size(321, 6)
        Me.sep3.Tag = "-|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        'menustudent_ledger
        Me.menustudent_ledger.Name = "menustudent_ledger"
        Me.menustudent_ledger.Size = New System.Drawing.Size(324, 28)
        Me.menustudent_ledger.Tag = "&Students Ledger|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menustudent_ledger.Text = "&Students Ledger"
        'menuallledgers
        Me.menuallledgers.Name = "menuallledgers"
        Me.menuallledgers.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.menuallledgers.Size = New System.Drawing.Size(324, 28)
        Me.menuallledgers.Tag = "&All Ledgers|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuallledgers.Text = "&All Ledgers"
        'entrybooks
        Me.entrybooks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DayBookToolStripMenuItem, Me.SelectedBookMenu, Me.journalbook, Me.receiptbook, Me.paymentbook, Me.contraBook, Me.debitNoteBook, Me.creditNoteBook, Me.salesBook, Me.purchaseBook, Me.menuGSTInputBook, Me.menuGSTOutputBook, Me.menuGSTreverseChargeBook, Me.menuGSTreversalbook, Me.menuGSTdebitnotebook, Me.menuGSTcreditnotebook, Me.feesbook, Me.ToolStripSeparator12, Me.menuItemDayBook})
        Me.entrybooks.Name = "entrybooks"
        Me.entrybooks.Size = New System.Drawing.Size(324, 28)
        Me.entrybooks.Tag = "&Entry Books|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.entrybooks.Text = "&Entry Books"
        'DayBookToolStripMenuItem
        Me.DayBookToolStripMenuItem.Name = "DayBookToolStripMenuItem"
        Me.DayBookToolStripMenuItem.Size = New System.Drawing.Size(306, 28)
        Me.DayBookToolStripMenuItem.Text = "&Day Book"
        'SelectedBookMenu
        Me.SelectedBookMenu.Name = "SelectedBookMenu"
        Me.SelectedBookMenu.Size = New System.Drawing.Size(306, 28)
        Me.SelectedBookMenu.Text = "Selected Book"
        'journalbook
        Me.journalbook.Name = "journalbook"
        Me.journalbook.Size = New System.Drawing.Size(306, 28)
        Me.journalbook.Tag = "&Journal Book|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.journalbook.Text = "&Journal Book"
        'receiptbook
        Me.receiptbook.Name = "receiptbook"
        Me.receiptbook.Size = New System.Drawing.Size(306, 28)
        Me.receiptbook.Tag = "&Receipt Book|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.receiptbook.Text = "&Receipt Book"
        'paymentbook
        Me.paymentbook.Name = "paymentbook"
        Me.paymentbook.Size = New System.Drawing.Size(306, 28)
        Me.paymentbook.Tag = "&Payment Book|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.paymentbook.Text = "&Payment Book"
        'contraBook
        Me.contraBook.Name = "contraBook"
        Me.contraBook.Size = New System.Drawing.Size(306, 28)
        Me.contraBook.Text = "&Contra Book"
        'debitNoteBook
        Me.debitNoteBook.Name = "debitNoteBook"
        Me.debitNoteBook.Size = New System.Drawing.Size(306, 28)
        Me.debitNoteBook.Text = "&Debit Note Book"
        'creditNoteBook
        Me.creditNoteBook.Name = "creditNoteBook"
        Me.creditNoteBook.Size = New System.Drawing.Size(306, 28)
        Me.creditNoteBook.Text = "&Credit Note Book"
        'salesBook
        Me.salesBook.Name = "salesBook"
        Me.salesBook.Size = New System.Drawing.Size(306, 28)
        Me.salesBook.Text = "&Sales Book"
        'purchaseBook
        Me.purchaseBook.Name = "purchaseBook"
        Me.purchaseBook.Size = New System.Drawing.Size(306, 28)
        Me.purchaseBook.Text = "&Purchase Book"
        'menuGSTInputBook
        Me.menuGSTInputBook.Name = "menuGSTInputBook"
        Me.menuGSTInputBook.Size = New System.Drawing.Size(306, 28)
        Me.menuGSTInputBook.Text = "GST Input Book"
        'menuGSTOutputBook
        Me.menuGSTOutputBook.Name = "menuGSTOutputBook"
        Me.menuGSTOutputBook.Size = New System.Drawing.Size(306, 28)
        Me.menuGSTOutputBook.Text = "GST Output Book"
        'menuGSTreverseChargeBook
        Me.menuGSTreverseChargeBook.Name = "menuGSTreverseChargeBook"
        Me.menuGSTreverseChargeBook.Size = New System.Drawing.Size(306, 28)
        Me.menuGSTreverseChargeBook.Text = "GST Reverse Charge Book"
        'menuGSTreversalbook
        Me.menuGSTreversalbook.Name = "menuGSTreversalbook"
        Me.menuGSTreversalbook.Size = New System.Drawing.Size(306, 28)
        Me.menuGSTreversalbook.Text = "GST Reversal Book"
        'menuGSTdebitnotebook
        Me.menuGSTdebitnotebook.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuGSTDebitNoteSalesBook, Me.menuGSTDebitNotePurchaseBook})
        Me.menuGSTdebitnotebook.Name = "menuGSTdebitnotebook"
        Me.menuGSTdebitnotebook.Size = New System.Drawing.Size(306, 28)
        Me.menuGSTdebitnotebook.Text = "GST Debit Note Books"
        'menuGSTDebitNoteSalesBook
        Me.menuGSTDebitNoteSalesBook.Name = "menuGSTDebitNoteSalesBook"
        Me.menuGSTDebitNoteSalesBook.Size = New System.Drawing.Size(319, 28)
        Me.menuGSTDebitNoteSalesBook.Text = "GST D/Note Sales Book"
        'menuGSTDebitNotePurchaseBook
        Me.menuGSTDebitNotePurchaseBook.Name = "menuGSTDebitNotePurchaseBook"
        Me.menuGSTDebitNotePurchaseBook.Size = New System.Drawing.Size(319, 28)
        Me.menuGSTDebitNotePurchaseBook.Text = "GST D/Note Purchase Book"
        'menuGSTcreditnotebook
        Me.menuGSTcreditnotebook.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuGSTCreditNoteSalesBook, Me.menuGSTCreditNotePurchaseBook})
        Me.menuGSTcreditnotebook.Name = "menuGSTcreditnotebook"
        Me.menuGSTcreditnotebook.Size = New System.Drawing.Size(306, 28)
        Me.menuGSTcreditnotebook.Text = "GST Credit Note Books"
        'menuGSTCreditNoteSalesBook
        Me.menuGSTCreditNoteSalesBook.Name = "menuGSTCreditNoteSalesBook"
        Me.menuGSTCreditNoteSalesBook.Size = New System.Drawing.Size(318, 28)
        Me.menuGSTCreditNoteSalesBook.Text = "GST C/Note Sales Book"
        'menuGSTCreditNotePurchaseBook
        Me.menuGSTCreditNotePurchaseBook.Name = "menuGSTCreditNotePurchaseBook"
        Me.menuGSTCreditNotePurchaseBook.Size = New System.Drawing.Size(318, 28)
        Me.menuGSTCreditNotePurchaseBook.Text = "GST C/Note Purchase Book"
        'feesbook
        Me.feesbook.Name = "feesbook"
        Me.feesbook.Size = New System.Drawing.Size(306, 28)
        Me.feesbook.Tag = "&Fees Book|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.feesbook.Text = "&Fees Book"
        'ToolStripSeparator12
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(303, 6)
        'menuItemDayBook
        Me.menuItemDayBook.Name = "menuItemDayBook"
        Me.menuItemDayBook.Size = New System.Drawing.Size(306, 28)
        Me.menuItemDayBook.Text = "Item Day Book"
        'menuSaleRegister
        Me.menuSaleRegister.Name = "menuSaleRegister"
        Me.menuSaleRegister.Size = New System.Drawing.Size(324, 28)
        Me.menuSaleRegister.Tag = "Sales Register|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuSaleRegister.Text = "Sales Register"
        'menuPerchaseRegister
        Me.menuPerchaseRegister.Name = "menuPerchaseRegister"
        Me.menuPerchaseRegister.Size = New System.Drawing.Size(324, 28)
        Me.menuPerchaseRegister.Tag = "Purchase Register|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuPerchaseRegister.Text = "Purchase Register"
        'menuTaxRegister
        Me.menuTaxRegister.Name = "menuTaxRegister"
        Me.menuTaxRegister.Size = New System.Drawing.Size(324, 28)
        Me.menuTaxRegister.Tag = "Tax Register|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuTaxRegister.Text = "Tax Register"
        'menuGSTRegister
        Me.menuGSTRegister.Name = "menuGSTRegister"
        Me.menuGSTRegister.Size = New System.Drawing.Size(324, 28)
        Me.menuGSTRegister.Text = "GST Register"
        'menuCollectionInterest
        Me.menuCollectionInterest.Name = "menuCollectionInterest"
        Me.menuCollectionInterest.Size = New System.Drawing.Size(324, 28)
        Me.menuCollectionInterest.Text = "Collections and Interest"
        'menuOutstanding
        Me.menuOutstanding.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOutstandingDebWholeParty, Me.menuOutstandingDebSingleParty, Me.menuOutstandingDebMRWise, Me.menuOutstandingDebAreaWise, Me.menuOutstandingDebRoutWise, Me.menuOutstandingDebBillTaging, Me.menuOutstandingClassWise, Me.menuOutStandingClassCust, Me.ToolStripSeparator13, Me.menuOutstandingCredWholeParty, Me.menuOutstandingCredSingleParty})
        Me.menuOutstanding.Name = "menuOutstanding"
        Me.menuOutstanding.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.menuOutstanding.Size = New System.Drawing.Size(324, 28)
        Me.menuOutstanding.Tag = "Dues / Outstanding|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuOutstanding.Text = "Dues / Outstanding"
        'menuOutstandingDebWholeParty
        Me.menuOutstandingDebWholeParty.Name = "menuOutstandingDebWholeParty"
        Me.menuOutstandingDebWholeParty.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingDebWholeParty.Text = "Debtors : Whole Party"
        'menuOutstandingDebSingleParty
        Me.menuOutstandingDebSingleParty.Name = "menuOutstandingDebSingleParty"
        Me.menuOutstandingDebSingleParty.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingDebSingleParty.Text = "Debtors : Single Party"
        'menuOutstandingDebMRWise
        Me.menuOutstandingDebMRWise.Name = "menuOutstandingDebMRWise"
        Me.menuOutstandingDebMRWise.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingDebMRWise.Text = "Debtors : M.R. Wise"
        'menuOutstandingDebAreaWise
        Me.menuOutstandingDebAreaWise.Name = "menuOutstandingDebAreaWise"
        Me.menuOutstandingDebAreaWise.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingDebAreaWise.Text = "Debtors : Area Wise"
        'menuOutstandingDebRoutWise
        Me.menuOutstandingDebRoutWise.Name = "menuOutstandingDebRoutWise"
        Me.menuOutstandingDebRoutWise.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingDebRoutWise.Text = "Debtors : Rout Wise"
        'menuOutstandingDebBillTaging
        Me.menuOutstandingDebBillTaging.Name = "menuOutstandingDebBillTaging"
        Me.menuOutstandingDebBillTaging.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingDebBillTaging.Text = "Debtors : Bill Taging"
        'menuOutstandingClassWise
        Me.menuOutstandingClassWise.Name = "menuOutstandingClassWise"
        Me.menuOutstandingClassWise.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingClassWise.Text = "Class : Select Classes"
        'menuOutStandingClassCust
        Me.menuOutStandingClassCust.Name = "menuOutStandingClassCust"
        Me.menuOutStandingClassCust.Size = New System.Drawing.Size(289, 28)
        Me.menuOutStandingClassCust.Text = "Class : Customized"
        'ToolStripSeparator13
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(286, 6)
        'menuOutstandingCredWholeParty
        Me.menuOutstandingCredWholeParty.Name = "menuOutstandingCredWholeParty"
        Me.menuOutstandingCredWholeParty.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingCredWholeParty.Text = "Creditors : Whole Party"
        'menuOutstandingCredSingleParty
        Me.menuOutstandingCredSingleParty.Name = "menuOutstandingCredSingleParty"
        Me.menuOutstandingCredSingleParty.Size = New System.Drawing.Size(289, 28)
        Me.menuOutstandingCredSingleParty.Text = "Creditors : Single Party"
        'menuDebtorsLedgers
        Me.menuDebtorsLedgers.Name = "menuDebtorsLedgers"
        Me.menuDebtorsLedgers.Size = New System.Drawing.Size(324, 28)
        Me.menuDebtorsLedgers.Tag = "Debtors Ledger|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuDebtorsLedgers.Text = "Debtors Ledger"
        'menuCreditorsLedger
        Me.menuCreditorsLedger.Name = "menuCreditorsLedger"
        Me.menuCreditorsLedger.Size = New System.Drawing.Size(324, 28)
        Me.menuCreditorsLedger.Tag = "Creditors Ledger|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuCreditorsLedger.Text = "Creditors Ledger"
        'menuGroupwiseLedger
        Me.menuGroupwiseLedger.Name = "menuGroupwiseLedger"
        Me.menuGroupwiseLedger.Size = New System.Drawing.Size(324, 28)
        Me.menuGroupwiseLedger.Tag = "Group wise Ledgers|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuGroupwiseLedger.Text = "Group wise Ledgers"
        'menuDepriciation
        Me.menuDepriciation.Name = "menuDepriciation"
        Me.menuDepriciation.Size = New System.Drawing.Size(324, 28)
        Me.menuDepriciation.Text = "Depreciation"
        'menuTFormatPrinting
        Me.menuTFormatPrinting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuTFormatCashBank, Me.menuTFormatDaySalePurchase, Me.menuTFormatAnyLedger})
        Me.menuTFormatPrinting.Name = "menuTFormatPrinting"
        Me.menuTFormatPrinting.Size = New System.Drawing.Size(324, 28)
        Me.menuTFormatPrinting.Text = "T-Format Printing"
        'menuTFormatCashBank
        Me.menuTFormatCashBank.Name = "menuTFormatCashBank"
        Me.menuTFormatCashBank.Size = New System.Drawing.Size(265, 28)
        Me.menuTFormatCashBank.Text = "Cash and Bank Book"
        'menuTFormatDaySalePurchase
        Me.menuTFormatDaySalePurchase.Name = "menuTFormatDaySalePurchase"
        Me.menuTFormatDaySalePurchase.Size = New System.Drawing.Size(265, 28)
        Me.menuTFormatDaySalePurchase.Text = "Day/Sale/Purchase"
        'menuTFormatAnyLedger
        Me.menuTFormatAnyLedger.Name = "menuTFormatAnyLedger"
        Me.menuTFormatAnyLedger.Size = New System.Drawing.Size(265, 28)
        Me.menuTFormatAnyLedger.Text = "T-Format Any Ledger"
        'menuMultiPrinting
        Me.menuMultiPrinting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuMultiPrintingLedger, Me.menuMultiPrintingVoucher})
        Me.menuMultiPrinting.Name = "menuMultiPrinting"
        Me.menuMultiPrinting.Size = New System.Drawing.Size(324, 28)
        Me.menuMultiPrinting.Tag = ""
        Me.menuMultiPrinting.Text = "Multi Printing"
        'menuMultiPrintingLedger
        Me.menuMultiPrintingLedger.Name = "menuMultiPrintingLedger"
        Me.menuMultiPrintingLedger.Size = New System.Drawing.Size(280, 28)
        Me.menuMultiPrintingLedger.Text = "Multi Ledger Printing"
        'menuMultiPrintingVoucher
        Me.menuMultiPrintingVoucher.Name = "menuMultiPrintingVoucher"
        Me.menuMultiPrintingVoucher.Size = New System.Drawing.Size(280, 28)
    End Sub

End Class
