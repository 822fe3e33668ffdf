''' <summary>
''' The container holds no members of its own beyond the nested Settings class, so callers reach the
''' settings type by its qualified name SetupsModel.Settings; creating a SetupsModel instance yields
''' nothing to read or write.
''' </summary>
Public Class SetupsModel
    ''' <summary>
    ''' Each property here is an auto-implemented property with an initializer, so every new
    ''' Settings instance starts with known values instead of Nothing. Nearly all of them are typed
    ''' String, whatever they hold, so a caller reading one as a number, date or on/off choice must
    ''' convert the text itself. Only four properties use other types: Deci, DeciStock and
    ''' DaysOfDelv are Short, and FreezeSalesPurchaseDate is Date.
    ''' </summary>
    Public Class Settings
        ''' <summary>
        ''' The numbered OtherAddLess families run from 1 to 3 and are spread across five separate
        ''' groups of this class: LedgerCode here, then Per, PerBeforeAfter and Negative further
        ''' down. Each group has exactly three members. Extending the family to a fourth entry means
        ''' adding a member to every group.
        ''' </summary>
        Public Property OtherAddLess1_LedgerCode As String = String.Empty
        Public Property OtherAddLess2_LedgerCode As String = String.Empty
        Public Property OtherAddLess3_LedgerCode As String = String.Empty
        Public Property BatchHeading As String = String.Empty
        Public Property Askbatch As String = String.Empty
        Public Property Itmcode As String = String.Empty
        Public Property Realcust As String = String.Empty
        Public Property Withitemintransaction As String = String.Empty
        ''' <summary>
        ''' Starting at String.Empty rather than Nothing means string methods such as Trim or Length
        ''' can be called on a freshly created instance without a null check. That holds only until
        ''' some caller assigns Nothing, which the property type allows.
        ''' </summary>
        Public Property Status As String = String.Empty
        Public Property Theme As String = String.Empty
        Public Property Licence As String = String.Empty
        ''' <summary>
        ''' The format is held as free text, and this class does not validate or apply it. Any
        ''' conversion between text and Date has to agree on the text with whatever code writes this
        ''' property.
        ''' </summary>
        Public Property DateFormat As String = String.Empty
        Public Property FontLedger As String = String.Empty
        Public Property FontItem As String = String.Empty
        Public Property PayrollRequiredHighLevel As String = String.Empty
        Public Property CurrencySymbol As String = String.Empty
        Public Property CurrencyName As String = String.Empty
        Public Property CurrencySubName As String = String.Empty
        Public Property CurrencyPreFix As String = String.Empty
        Public Property ExportSalesZalleTec As String = String.Empty
        Public Property ShoeDistributorsWorking As String = String.Empty
        Public Property DontImportRateTax As String = String.Empty
        Public Property CreateLedgerInCommonDatabase As String = String.Empty
        Public Property CarryLedgerBalances As String = String.Empty
        Public Property CarryItemBalances As String = String.Empty
        Public Property ShopCode As String = String.Empty
        Public Property UploadSalesToWovvTech As String = String.Empty

        Public Property LogOff As String = String.Empty
        Public Property LogOffPassword As String = String.Empty
        Public Property SaveAccounts As String = String.Empty
        Public Property CRM As String = String.Empty
        Public Property LogBook As String = String.Empty
        Public Property GroupWiseStockStatus As String = String.Empty
        Public Property SecondarySalesReport As String = String.Empty
        Public Property PwdKiler As String = String.Empty
        Public Property PayrolCalc As String = String.Empty
        Public Property SchoolOutStanding As String = String.Empty
        Public Property MemberDirectoryReq As String = String.Empty
        Public Property SchoolAcGroup As String = String.Empty
        Public Property SchoolLikeCollege As String = String.Empty
        Public Property NumtoAlpha As String = String.Empty
        Public Property QtyInLedger As String = String.Empty
        Public Property QtyInVoucherEntry As String = String.Empty
        Public Property MachineReading As String = String.Empty
        Public Property InvoiceNoBases As String = String.Empty
        Public Property ProfitDontCalCostZero As String = String.Empty
        Public Property MultiFirmBilling As String = String.Empty
        Public Property MultiFirmBillingCode As String = String.Empty
        Public Property LedgerBalanceInLedgerWindow As String = String.Empty
        Public Property PrintToPDF As String = String.Empty
        Public Property KillDataTransferToHO As String = String.Empty
        Public Property FreezeSalesPurchase As String = String.Empty
        ''' <summary>
        ''' This is the only Date property and it has no initializer, so a new instance holds the
        ''' Date default: midnight, 1 January of year 1, which is Date.MinValue. For example, any
        ''' real date such as 1 January 2020 compares as later than this value. A caller that needs
        ''' to tell "not set" apart from a real date must test for Date.MinValue explicitly.
        ''' </summary>
        Public Property FreezeSalesPurchaseDate As Date
        Public Property LessBillSystemRequired As String = String.Empty
        Public Property AutoImportAndSaveOnServerAccounts As String = String.Empty
        Public Property AutoGenerateDifferentBillsQtyWise As String = String.Empty
        Public Property AutoImportAndSaveOnServerInventory As String = String.Empty

        Public Property CalculatioSale As String = String.Empty
        Public Property CalculatiooPur As String = String.Empty
        Public Property TaxInOthIssue As String = String.Empty
        Public Property TaxInOthRecv As String = String.Empty
        Public Property VolumeDisAB As String = String.Empty
        Public Property TaxOnMargin As String = String.Empty

        Public Property AccVchAsk As String = String.Empty
        Public Property AccVchAskReceipt As String = String.Empty
        Public Property AccVchAskPayment As String = String.Empty
        Public Property AccVchAskJournal As String = String.Empty
        Public Property BalancingMethod As String = String.Empty
        Public Property VoucherPrint As String = String.Empty
        Public Property VoucherBlockDay As String = String.Empty

        ''' <summary>
        ''' This group has exactly ten members, each a separate String. Code that handles them as a
        ''' set has to list each one by name, because the class offers no indexed access.
        ''' </summary>
        Public Property AccSereis_Rec As String = String.Empty
        Public Property AccSereis_Pay As String = String.Empty
        Public Property AccSereis_Jour As String = String.Empty
        Public Property AccSereis_Cont As String = String.Empty
        Public Property AccSereis_Debt As String = String.Empty
        Public Property AccSereis_Cred As String = String.Empty
        Public Property AccSereis_Sale As String = String.Empty
        Public Property AccSereis_Purc As String = String.Empty
        Public Property AccSereis_Tds As String = String.Empty
        Public Property AccSereis_Int As String = String.Empty

        Public Property LedgerCodeInSingleEntry As String = String.Empty
        Public Property WaitOnDateInSingleEntry As String = String.Empty
        Public Property CrDiscountInSingleEntry As String = String.Empty
        Public Property DrDiscountInSingleEntry As String = String.Empty
        ''' <summary>
        ''' Although these hold column widths by their names, they are typed String. A layout
        ''' routine has to parse them into a number before use. Parsing the default empty string
        ''' with Integer.Parse raises FormatException, while Integer.TryParse returns False.
        ''' </summary>
        Public Property WidthDebit As String = String.Empty
        Public Property WidthCredit As String = String.Empty
        Public Property CrDrAskInSingleEntry As String = String.Empty
        Public Property RemarkInSingleEntry As String = String.Empty
        Public Property SalManInSingleEntry As String = String.Empty
        Public Property VoucherNoOnEntryNo As String = String.Empty
        Public Property DuplicateInSingleEntry As String = String.Empty

        Public Property LedgerCodeInLedger As String = String.Empty
        Public Property GroupOfAccounts As String = String.Empty
        Public Property GroupOfAccountsWiseChallan As String = String.Empty
        Public Property NegativeCashAllowed As String = String.Empty
        Public Property VoucherGreater20Allowed As String = String.Empty
        Public Property ItemRemarkInLedger As String = String.Empty
        Public Property OutstandigNewRef As String = String.Empty
        Public Property OrderNoInOutstanding As String = String.Empty

        ''' <summary>
        ''' Deci and DeciStock are Short and start at 2, unlike the many text-typed decimal settings
        ''' further down. A Short holds -32768 to 32767. Converting a larger value, for example
        ''' CShort(40000), raises OverflowException rather than storing a truncated count.
        ''' </summary>
        Public Property Deci As Short = 2
        Public Property DeciStock As Short = 2
        Public Property OthEffect1 As String = String.Empty
        Public Property OthEffect2 As String = String.Empty
        Public Property OthEffect3 As String = String.Empty
        Public Property ZeroBill As String = String.Empty
        Public Property AskBillno As String = String.Empty
        Public Property PurChallNo As String = String.Empty
        Public Property GenRates As String = String.Empty
        Public Property AskCategary As String = String.Empty
        Public Property FreeQty As String = String.Empty
        Public Property ItemDisc As String = String.Empty
        Public Property AmtWithItem As String = String.Empty
        Public Property AskLedgerCode As String = String.Empty
        Public Property MultiUnitBill As String = String.Empty
        Public Property RateOnUnit As String = String.Empty
        Public Property WaitOnUnit As String = String.Empty
        Public Property Head1unit As String = String.Empty
        Public Property Head2unit As String = String.Empty
        Public Property AskExp As String = String.Empty
        Public Property AskColor As String = String.Empty
        Public Property AskChallan As String = String.Empty
        Public Property RatesFrom As String = String.Empty
        Public Property WithItem As String = String.Empty
        Public Property BillRate As String = String.Empty
        Public Property Barcode As String = String.Empty
        Public Property BarcodeFrom As String = String.Empty
        Public Property PrintAll As String = String.Empty
        Public Property PrintCopies As String = String.Empty
        Public Property PrintCopiesReport As String = String.Empty
        Public Property PrintODT As String = String.Empty
        Public Property PrintFormatAsk As String = String.Empty
        Public Property ItemBoxNo As String = String.Empty
        Public Property BillDisHowMany As String = String.Empty
        Public Property AskPatient As String = String.Empty
        Public Property PatientNameHed As String = String.Empty
        Public Property PatientMobileHed As String = String.Empty
        Public Property PatientAddHed As String = String.Empty
        Public Property AskDoctor As String = String.Empty
        Public Property DoctorNameHed As String = String.Empty
        Public Property DoctorRefHed As String = String.Empty
        Public Property DoctorAddHed As String = String.Empty
        Public Property RateOnQtyBases As String = String.Empty
        Public Property BarcodeQty As String = String.Empty
        Public Property BarcodeWaitQty As String = String.Empty
        Public Property DontGoQty As String = String.Empty
        Public Property EndKey As String = String.Empty
        Public Property StockInUnit As String = String.Empty
        ''' <summary>
        ''' The Series_ group has exactly thirteen String members. Like the AccSereis_ group, each
        ''' must be read or written individually by name.
        ''' </summary>
        Public Property Series_Sale As String = String.Empty
        Public Property Series_Purc As String = String.Empty
        Public Property Series_SR As String = String.Empty
        Public Property Series_PR As String = String.Empty
        Public Property Series_SRWS As String = String.Empty
        Public Property Series_PRWS As String = String.Empty
        Public Property Series_RI As String = String.Empty
        Public Property Series_RR As String = String.Empty
        Public Property Series_OI As String = String.Empty
        Public Property Series_OR As String = String.Empty
        Public Property Series_SO As String = String.Empty
        Public Property Series_PO As String = String.Empty
        Public Property Series_Job As String = String.Empty
        Public Property LoadChallan As String = String.Empty
        Public Property LoadOrder As String = String.Empty
        Public Property Store As String = String.Empty
        Public Property StoreAsk As String = String.Empty
        Public Property StockNegative As String = String.Empty
        Public Property AskSalesman As String = String.Empty
        Public Property AskArea As String = String.Empty
        Public Property AskRout As String = String.Empty
        Public Property OldDealIssue As String = String.Empty
        Public Property OldDealReceive As String = String.Empty
        Public Property VolumeDisAsk As String = String.Empty
        Public Property VolumeDis1 As String = String.Empty
        Public Property VolumeDis2 As String = String.Empty
        Public Property AutoDiffrentBill As String = String.Empty
        Public Property AutoDiffrentBillSeries As String = String.Empty
        Public Property RackNo As String = String.Empty
        Public Property DeletedItems As String = String.Empty
        Public Property PrinterDialoge_Transaction As String = String.Empty
        Public Property PrinterDialoge_Report As String = String.Empty
        Public Property PrintReportDateTime As String = String.Empty
        Public Property MarkCheckItem As String = String.Empty
        Public Property MarkCheckBill As String = String.Empty
        Public Property ItmCodeInTransaction As String = String.Empty
        Public Property BillToLedger As String = String.Empty
        Public Property BillToAreaRout As String = String.Empty
        Public Property WaitAfterQty As String = String.Empty
        Public Property ChallanUpdateDelete As String = String.Empty
        Public Property Salt As String = String.Empty
        Public Property MaintainPrintNo As String = String.Empty
        Public Property ExpDaySales As String = String.Empty
        Public Property ExpDaySalesIndicate As String = String.Empty
        Public Property ExpDayPur As String = String.Empty
        Public Property ExpDayPurIndicate As String = String.Empty
        Public Property CounterRetailSale As String = String.Empty
        Public Property CounterSaleEnterWork As String = String.Empty
        Public Property SalManItemWise As String = String.Empty
        Public Property SalManItemWiseLoop As String = String.Empty
        Public Property RateChangeSave As String = String.Empty
        Public Property BricksOutputDetail As String = String.Empty
        Public Property BricksTransport As String = String.Empty
        Public Property ScheduleH As String = String.Empty
        Public Property ScheduleHBilling As String = String.Empty
        Public Property ScheduleH1 As String = String.Empty
        Public Property Narco As String = String.Empty
        Public Property AutoRemark As String = String.Empty
        Public Property RemarkOnItemName As String = String.Empty
        Public Property BricksPageNo As String = String.Empty
        Public Property ItemInHindi As String = String.Empty
        Public Property BarcodeAtuoGenerate As String = String.Empty
        Public Property LossIndication As String = String.Empty
        Public Property PartyAddOutinBill As String = String.Empty
        Public Property EntryNoinBill As String = String.Empty
        Public Property TestReportItemWise As String = String.Empty
        Public Property ItemCodeDuplicate As String = String.Empty
        Public Property StockNegativeIndicate As String = String.Empty
        Public Property AutoPartyAnalysis As String = String.Empty
        Public Property LineInTransaction As String = String.Empty
        Public Property AskChlNo As String = String.Empty
        Public Property AskCashInBill As String = String.Empty
        Public Property ItemCodeAutoGenerate As String = String.Empty
        Public Property ServerItemBalance As String = String.Empty
        Public Property ServerLedgerBalance As String = String.Empty
        Public Property AskRateABC As String = String.Empty
        Public Property AskExtraItemDetail As String = String.Empty
        Public Property ItemRepeatIndication As String = String.Empty
        Public Property StockMinimumIndicate As String = String.Empty
        Public Property StockMaximumIndicate As String = String.Empty
        Public Property MaintainStockItems As String = String.Empty

        Public Property AskExtraItemDetailAt As String = String.Empty
        Public Property AskExtraItemDetailCopyBarcode As String = String.Empty
        ''' <summary>
        ''' Seven transaction column widths are stored as text here. Two more, WidthTaxInTransaction
        ''' and WidthPackingInTransaction, sit in a later group, so code that sums or lays out every
        ''' transaction column must include those as well.
        ''' </summary>
        Public Property WidthCodeInTransaction As String = String.Empty
        Public Property WidthBatchInTransaction As String = String.Empty
        Public Property WidthQty1InTransaction As String = String.Empty
        Public Property WidthQtyInTransaction As String = String.Empty
        Public Property WidthQtyFInTransaction As String = String.Empty
        Public Property WidthRateInTransaction As String = String.Empty
        Public Property WidthAmountInTransaction As String = String.Empty

        ''' <summary>
        ''' These four are String, while Deci and DeciStock above are Short. Code that treats every
        ''' decimal setting alike needs a parse step for these and none for the other two.
        ''' </summary>
        Public Property DecimalSales As String = String.Empty
        Public Property DecimalPurchase As String = String.Empty
        Public Property DecimalIssues As String = String.Empty
        Public Property DecimalReceives As String = String.Empty

        Public Property SalManHeading As String = String.Empty
        Public Property AutoDiffBillorChallan As String = String.Empty
        Public Property AutoDiffrentBillPrint As String = String.Empty
        Public Property BillEntryDateAutoManual As String = String.Empty
        Public Property PurchaseOrderGodwonWise As String = String.Empty

        Public Property WidthTransactionForm As String = String.Empty
        Public Property StockReceiveDate As String = String.Empty
        Public Property AreaWiseRestaurentBilling As String = String.Empty
        Public Property BarcodeReadasDLL As String = String.Empty

        Public Property StoreItemWise_AutoSelection As String = String.Empty
        Public Property StoreItemWise_OtherAccount As String = String.Empty
        Public Property StoreItemWise_StoreCode As String = String.Empty
        Public Property ImageCategarytoServer As String = String.Empty
        Public Property KitchenDisplayNameHindi As String = String.Empty

        Public Property FreezeAmount As String = String.Empty
        Public Property RoundOffSalesIssue As String = String.Empty
        Public Property RoundOffPurchRec As String = String.Empty
        Public Property ExtraQtySplitIfRateOnQtyBases As String = String.Empty
        Public Property FreeQtyValueInVolumeDiscount As String = String.Empty

        ''' <summary>
        ''' These are the second of the numbered OtherAddLess groups, holding exactly three members
        ''' like the LedgerCode group at the top of the class. The values are text, so any
        ''' arithmetic with them needs a conversion first.
        ''' </summary>
        Public Property OtherAddLess1Per As String = String.Empty
        Public Property OtherAddLess2Per As String = String.Empty
        Public Property OtherAddLess3Per As String = String.Empty
        Public Property OtherAddLess1PerBeforeAfter As String = String.Empty
        Public Property OtherAddLess2PerBeforeAfter As String = String.Empty
        Public Property OtherAddLess3PerBeforeAfter As String = String.Empty

        Public Property AutoImportAutomation As String = String.Empty

        Public Property ProductKeyGenerate As String = String.Empty
        Public Property MobileNoChangeNotAllowd As String = String.Empty
        Public Property OnEnterKeyInBillGoToSave As String = String.Empty
        Public Property CustomerDetailInReceive As String = String.Empty
        Public Property DuplicateIMEIallow As String = String.Empty

        Public Property SearchPaternItem As String = String.Empty
        Public Property SearchPaternLedger As String = String.Empty
        Public Property ExciseRound As String = String.Empty

        Public Property PurFullTaxRate As String = String.Empty
        Public Property SaleMarginOn As String = String.Empty
        Public Property PrintPurchase As String = String.Empty

        Public Property RateChangeSaveFocus As String = String.Empty
        Public Property TransactionExtraDetailAsk As String = String.Empty
        Public Property SerialColumn As String = String.Empty

        Public Property OtherIssueInAccounts As String = String.Empty
        Public Property OtherReceiveInAccounts As String = String.Empty
        Public Property OtherCashVoucher As String = String.Empty
        Public Property BarcodeDuplicateInItem As String = String.Empty
        Public Property BagWeightInTransaction As String = String.Empty
        Public Property SalesManInLoop As String = String.Empty
        Public Property MarginColumnInReceive As String = String.Empty
        Public Property MarginColumnFormula As String = String.Empty
        Public Property StatusforPurchase As String = String.Empty
        Public Property ExciseInclusiveExclusive As String = String.Empty
        Public Property SaleBillPrint2Time As String = String.Empty
        Public Property SaleChallanPrint2Time As String = String.Empty
        Public Property KitchenDisplayFor As String = String.Empty
        Public Property ChallanWithoutRate As String = String.Empty

        Public Property OutstandingVaribale As String = String.Empty
        Public Property AutoSynctoServer As String = String.Empty
        Public Property AutoSynctoServerInTime As String = String.Empty
        Public Property TransactionInLoop As String = String.Empty
        Public Property FormatFromSeriesSALE As String = String.Empty

        Public Property TokenBases As String = String.Empty
        Public Property CustomerInRetail As String = String.Empty
        Public Property SubjectInAdmission As String = String.Empty

        Public Property WidthNumberModifyTran As String = String.Empty
        Public Property PrintSales As String = String.Empty
        Public Property RateZeroInTransaction As String = String.Empty

        Public Property MultiUnitBillingIn_Purchase As String = String.Empty
        Public Property ShowStockInSecondUnitIfConv As String = String.Empty
        Public Property TaxColumnInSales As String = String.Empty
        Public Property TaxColumnInPurchase As String = String.Empty
        Public Property PackingColumnInSales As String = String.Empty
        Public Property PackingColumnInPurchase As String = String.Empty
        ''' <summary>
        ''' These two widths belong with the seven transaction widths declared earlier. They are
        ''' String as well, so the same parse step applies.
        ''' </summary>
        Public Property WidthTaxInTransaction As String = String.Empty
        Public Property WidthPackingInTransaction As String = String.Empty

        Public Property DecimalDiscountSales As String = String.Empty
        Public Property DecimalDiscountPurchase As String = String.Empty
        Public Property ImportSaleAmul_ImportKeySale As String = String.Empty
        Public Property SaleReturnToPurchaseRate As String = String.Empty
        Public Property CRMasConsignee As String = String.Empty
        Public Property LinesInLedgerForm As String = String.Empty
        Public Property LinesInItemForm As String = String.Empty

        Public Property SeprateGroupCodeAsPrinterPort As String = String.Empty

        Public Property MultiAdjustmentCashReceived As String = String.Empty
        Public Property SaveRatesGroupWise As String = String.Empty
        Public Property OtherIssueNotInLogBook As String = String.Empty
        Public Property ItemDiscount1AsInclusive As String = String.Empty
        Public Property ItemDiscount2AsInclusive As String = String.Empty
        Public Property ChangeSaleRateAtTheTimeOfPurchase As String = String.Empty
        Public Property ChangeSaleRateOnBases_WhichRate As String = String.Empty
        Public Property ChangeSaleRateOpenBatchWindow As String = String.Empty
        Public Property MarginColumnInSales As String = String.Empty
        Public Property PointCalculationRequired As String = String.Empty
        Public Property PointCalculateOnAmount As String = String.Empty
        Public Property PointToAmountRate As String = String.Empty
        Public Property ImportSalesImportRate As String = String.Empty
        Public Property StatusfromSeries As String = String.Empty
        Public Property MultiQuantityOnConversionBase As String = String.Empty
        Public Property ItemsDiscontinueInStockStatus As String = String.Empty
        Public Property PurchaseAndCostFromBills As String = String.Empty
        Public Property ItemLedgerInGroupedFormat As String = String.Empty
        Public Property ItemWiseExpensesAsk As String = String.Empty
        Public Property ItemWiseExpensesAskType As String = String.Empty
        Public Property PetrolPumpSlipNoInLedger As String = String.Empty
        Public Property PetrolPumpKMInLedger As String = String.Empty
        Public Property ShowMRPwithItemInTransaction As String = String.Empty
        Public Property BarcodeSecond As String = String.Empty
        Public Property WeldaLioDiscountType As String = String.Empty
        Public Property RetailBillingChallanWaitSalesMan As String = String.Empty
        Public Property RetailBillingChallanWaitCustomer As String = String.Empty
        Public Property RetailBillingBillWaitSalesMan As String = String.Empty
        Public Property RetailBillingBillWaitCustomer As String = String.Empty
        Public Property CustomerAskOnSavingBill As String = String.Empty
        Public Property CustomerMobileInPOSBilling As String = String.Empty
        Public Property CustomerNameMobileShowInAppSales As String = String.Empty
        Public Property ItemDiscountShowInPOS As String = String.Empty

        ''' <summary>
        ''' This is the last of the numbered OtherAddLess groups, again with exactly three members.
        ''' </summary>
        Public Property OtherAddLess1Negative As String = String.Empty
        Public Property OtherAddLess2Negative As String = String.Empty
        Public Property OtherAddLess3Negative As String = String.Empty

        Public Property SizeFromSizeMaster As String = String.Empty
        Public Property ColorFromColorMaster As String = String.Empty

        Public Property BatchIsBlankNotAllowed As String = String.Empty

        Public Property HowManyItemsInSales As String = String.Empty
        Public Property Tcs50LACKS As String = String.Empty
        Public Property DriverMobileInSale As String = String.Empty
        Public Property PageUpKeyToDateBillto As String = String.Empty
        Public Property WineStoreDutiesCalculationInPurchase As String = String.Empty

        Public Property AutoGst12To5forLess1000 As String = String.Empty
        Public Property MinimumOrderFromMasterOrBatch As String = String.Empty
        Public Property ReportAmountBeforeAfterTax As String = String.Empty
        Public Property OtpInCreditBill As String = String.Empty

        Public Property WISUploadImport As String = String.Empty
        Public Property WISImportPendingAllowed As String = String.Empty
        Public Property WISUploadImport_ForSalesOrOtherIsse As String = String.Empty

        Public Property SalesManLedgerOnApp As String = String.Empty
        Public Property OrderNotification As String = String.Empty
        Public Property MetreReadingDailyOrShifts As String = String.Empty
        Public Property BranchAccountsInOthers As String = String.Empty
        Public Property TaxColumnInPOSBilling As String = String.Empty
        Public Property TokenCashBillPOSBilling As String = String.Empty
        Public Property PurchaseCostWithGST As String = String.Empty

        Public Property BatchCreate As String = String.Empty
        Public Property AskMfd As String = String.Empty
        Public Property BatchInOrder As String = String.Empty
        Public Property BatchSelectionAllOne As String = String.Empty
        Public Property AutoSelectBatch As String = String.Empty
        Public Property BatchSyncsToServer As String = String.Empty
        Public Property ConversionFromBatch As String = String.Empty
        Public Property AskItemWiseBatch As String = String.Empty
        Public Property LotOnNumberDateBasis As String = String.Empty
        Public Property LotListAsPerPartyCode As String = String.Empty
        Public Property SizeStockMRPwise As String = String.Empty
        Public Property PackingFromBatch As String = String.Empty

        Public Property BestBeforeDayMonthItemWise As String = String.Empty
        Public Property BestBeforeDayMonth As String = String.Empty
        Public Property ExpiryInDateFormat As String = String.Empty
        Public Property MfdInDateFormat As String = String.Empty
        Public Property AutoGenerateRatesForBatch As String = String.Empty
        Public Property FixedBatchForWineStore As String = String.Empty
        ''' <summary>
        ''' DaysOfDelv is Short and starts at 0, unlike the surrounding text properties. Any
        ''' arithmetic on it, such as adding it to a Date with AddDays, needs no parse step. Values
        ''' must stay within the Short range.
        ''' </summary>
        Public Property DaysOfDelv As Short = 0

        Public Property JobEntryNo As String = String.Empty
        Public Property JobFrame As String = String.Empty
        Public Property AskJobDia As String = String.Empty
        Public Property AskJobLabelFormat As String = String.Empty
        Public Property AskJobRefNo As String = String.Empty
        Public Property OpticalPower As String = String.Empty
        Public Property LoadJob As String = String.Empty
        Public Property RentTime As String = String.Empty
        Public Property RateRentDefault As String = String.Empty

        ''' <summary>
        ''' This group has exactly four String members, declared next to each other.
        ''' </summary>
        Public Property HeadSph As String = String.Empty
        Public Property HeadCyl As String = String.Empty
        Public Property HeadAxis As String = String.Empty
        Public Property HeadAddd As String = String.Empty

        Public Property OpticalPowerMatrix As String = String.Empty
        Public Property JobImportReq As String = String.Empty
        Public Property JobExportReq As String = String.Empty
        Public Property AskJobFormat As String = String.Empty
        Public Property OptMatrixDeleteAndInsert As String = String.Empty
        Public Property OrderNoInJobCard As String = String.Empty

        Public Property FindSamePowerRequired As String = String.Empty
        Public Property FindSamePowerWithinDays As String = String.Empty
        Public Property FindSamePowerPlaySound As String = String.Empty
        Public Property JobRateOnPowerBase As String = String.Empty
        Public Property JobBlankBaseRequired As String = String.Empty
        Public Property JobIndexRequired As String = String.Empty

        Public Property SalManInJob As String = String.Empty
        Public Property EyeWithPowerInBillingOptical As String = String.Empty
        Public Property GroupBeforeItemListInJob As String = String.Empty
        Public Property SuppManufInJob As String = String.Empty
        Public Property AdvanceFromJobDateorBillDate As String = String.Empty
        ''' <summary>
        ''' The mail settings here are plain String auto-properties with no validation. The port in
        ''' particular is text and must be converted to a number before it is handed to an SMTP
        ''' client; its default is String.Empty, so that conversion needs a TryParse or similar
        ''' guard.
        ''' </summary>
        Public Property EmailID As String = String.Empty
        Public Property EmailPassword As String = String.Empty
        Public Property EmailSignature As String = String.Empty
        Public Property EmailSmtpName As String = String.Empty
        Public Property EmailSmtpPort As String = String.Empty
        Public Property EmailAutoSendInvoice As String = String.Empty
        Public Property Sms As String = String.Empty
        Public Property SmsUserId As String = String.Empty
        Public Property SmsPassword As String = String.Empty
        Public Property SmsSenderid As String = String.Empty
        Public Property SmsJobSend As String = String.Empty
        Public Property SmsJobSendAsk As String = String.Empty
        Public Property SmsJobToAdmin As String = String.Empty
        Public Property SmsAdminNo As String = String.Empty
        Public Property SmsJobPowerDetail As String = String.Empty
        Public Property SmsBillSend As String = String.Empty
        Public Property SmsBillSendAsk As String = String.Empty
        Public Property SmsRentSendAsk As String = String.Empty
        Public Property SmsRentSend As String = String.Empty
        ''' <summary>
        ''' The SMS port is also held as text. It needs the same numeric conversion, with the same
        ''' care over the empty default, as the mail port above.
        ''' </summary>
        Public Property SmsPort As String = String.Empty
        Public Property SmsSignature As String = String.Empty
        Public Property SmsSchoolAdmission As String = String.Empty
        Public Property SmsReceipt As String = String.Empty
        Public Property SmsPayment As String = String.Empty
        Public Property SmsCrmEntry As String = String.Empty
        Public Property SmsResponceMessage As String = String.Empty
        Public Property SmsEngine As String = String.Empty
        Public Property DailySalesSMS As String = String.Empty
        Public Property DailySalesSMStime As String = String.Empty
        Public Property SmsInPUC As String = String.Empty
        Public Property SmsforReadyOrder As String = String.Empty
        Public Property SmsforDeleveryOrder As String = String.Empty
        Public Property SmsUnicode As String = String.Empty
        Public Property FCMNotificationToCustomer As String = String.Empty
        Public Property FCMNotificationToOwner As String = String.Empty

        Public Property WhatsAppCompanyInfo As String = String.Empty
        Public Property SendSmsAutoResaving As String = String.Empty
        Public Property SendSmsUsingWhatsApp As String = String.Empty
        Public Property WhatsAppUsingWebOrDesktop As String = String.Empty
        Public Property WhatsAppUsing3PartyApp As String = String.Empty
        Public Property WhatsAppToBillToShippedToAuto As String = String.Empty
        Public Property WhatsAppWithMessage As String = String.Empty
        Public Property WhatsAppWithMessageOfBill As String = String.Empty
        Public Property NotificationToSalesMan As String = String.Empty
        Public Property NotificationOfKOT_to_Kitchen As String = String.Empty

        'Tax Setting----------v
        Public Property AskVatType As String = String.Empty
        Public Property SalInEx As String = String.Empty
        Public Property PurInEx As String = String.Empty
        Public Property DiscAfter As String = String.Empty
        Public Property AskTaxPaid As String = String.Empty
        Public Property AskMrpTax As String = String.Empty
        Public Property LBT As String = String.Empty
        Public Property SalInExAccount As String = String.Empty
        Public Property PurInExAccount As String = String.Empty
        Public Property Excise As String = String.Empty
        Public Property ExciseMrp As String = String.Empty
        Public Property ExciseBED As String = String.Empty
        Public Property ExciseEC As String = String.Empty
        Public Property ExciseHEC As String = String.Empty
        Public Property ExciseAsk As String = String.Empty
        Public Property ExciseAccount As String = String.Empty
        Public Property ExciseAsService As String = String.Empty
        Public Property ExciseInReceive As String = String.Empty
        Public Property ExciseBeforeAfterVat As String = String.Empty
        Public Property ExciseOnMrpOrRate As String = String.Empty
        Public Property EcessOnGross As String = String.Empty
        Public Property HEcessOnGross As String = String.Empty
        Public Property ExciseItemWise As String = String.Empty
        'Tax Setting----------^
        Public Property AskOpdReceiptPrint As String = String.Empty
        Public Property AskOpdPrescriptionPrint As String = String.Empty
        Public Property IpdDirectOrFromOpd As String = String.Empty
        Public Property OpdAmount As String = String.Empty
        Public Property IpdAmount As String = String.Empty
        Public Property OpdDirectSave As String = String.Empty
        Public Property AskAdmissionFormatPrint As String = String.Empty
        '-------------------------GST--------------------
        Public Property GstMigration As String = String.Empty
        Public Property GstApply As String = String.Empty
        ''' <summary>
        ''' This date is held as text, whereas FreezeSalesPurchaseDate is a real Date. Comparing it
        ''' with a Date requires parsing it in a format the writer and reader agree on. The empty
        ''' default cannot be parsed as a date, so a guard such as Date.TryParse is needed.
        ''' </summary>
        Public Property GstApplyFromDate As String = String.Empty
        Public Property GstWithoutHSN As String = String.Empty
        Public Property ShowTypeInGST As String = String.Empty
        Public Property ExtraChargeTax As String = String.Empty
        Public Property ExtraChargeTaxSeperateAccount As String = String.Empty
        Public Property GSTcompositionSystem As String = String.Empty
        Public Property VatWithGST As String = String.Empty
        Public Property GSTcompositionPurchase As String = String.Empty
        Public Property EInvoiceRequired As String = String.Empty
        Public Property DecimalGSTper As String = String.Empty
        Public Property TaxOnFreeQty As String = String.Empty
        '------------Caption Rate--------
        Public Property CaptionRateA As String = String.Empty
        Public Property CaptionRateB As String = String.Empty
        Public Property CaptionRateC As String = String.Empty
        Public Property CaptionRateD As String = String.Empty
        Public Property CaptionRateE As String = String.Empty
        Public Property CaptionRateF As String = String.Empty
        Public Property CaptionRateG As String = String.Empty
        Public Property CaptionRateH As String = String.Empty
        Public Property CaptionRateI As String = String.Empty

        ''' <summary>
        ''' This is the last property of Settings. Like almost every member, it starts as
        ''' String.Empty on each new instance.
        ''' </summary>
        Public Property CustomerMobileFirst As String = String.Empty
    End Class
End Class
