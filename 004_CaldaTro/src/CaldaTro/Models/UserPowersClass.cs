/*
 * Holds one user's permission set as a plain property bag with no behaviour. It has a flat list of
 * account-wide flags, limits and timers, plus six nested holder types, one per menu. Each holder
 * is exposed as a property that gets a new instance when the outer object is built. Every text
 * member starts as "" and every number as 0, so a freshly built or partly filled object reads as
 * "nothing set" rather than holding nulls. The nested types have no link back to the outer object,
 * so a whole holder can be swapped for another instance without touching the rest.
 */
using System;

namespace CaldaTro.Models
{
    /// <summary>
    /// The signed-in user's powers, as UserPowersService.GetUserPower reads them from the powers
    /// table of the login database. The members and types are those of 001's
    /// UserModels.UserPowersClass: text flags starting empty, the discount limits and log-off times
    /// as numbers starting at 0, and the per-menu flags in holders created with the object. 001
    /// carries it through JavaScriptSerializer, so every member has a public getter and setter.
    /// </summary>
    public class UserPowersClass
    {
        /// <summary>
        /// The MasterMenu powers, text starting empty: "H" in a flag hides its menu item.
        /// </summary>
        public class MasterMenuClass
        {
            /// <summary>
            /// Each flag here defaults to "". That is not "H", so any flag the reader never sets
            /// leaves its menu item shown; only an explicit "H" hides one.
            /// </summary>
            public string ItemAdd { get; set; } = string.Empty;
            public string ItemEdit { get; set; } = string.Empty;
            public string ItemDelete { get; set; } = string.Empty;
            public string GroupAdd { get; set; } = string.Empty;
            public string GroupEdit { get; set; } = string.Empty;
            public string GroupDelete { get; set; } = string.Empty;
            public string CatgAdd { get; set; } = string.Empty;
            public string CatgEdit { get; set; } = string.Empty;
            public string CatgDelete { get; set; } = string.Empty;
            /// <summary>
            /// The four price flags follow the same "H" rule as the add, edit and delete flags
            /// above them. Each is read on its own, with no grouping between them.
            /// </summary>
            public string GeneralPrice { get; set; } = string.Empty;
            public string DateWisePrice { get; set; } = string.Empty;
            public string PartyWisePrice { get; set; } = string.Empty;
            public string QtyWisePrice { get; set; } = string.Empty;
            public string LedgerAdd { get; set; } = string.Empty;
            public string LedgerEdit { get; set; } = string.Empty;
            public string LedgerDelete { get; set; } = string.Empty;
            public string AcGroupAdd { get; set; } = string.Empty;
            public string AcGroupEdit { get; set; } = string.Empty;
            public string LedgerOpening { get; set; } = string.Empty;
            public string StockOpening { get; set; } = string.Empty;
            /// <summary>
            /// MasterVisible is one more independent text flag in this holder. Nothing in the type
            /// ties it to the item flags, so hiding the whole menu and hiding single items are set
            /// separately.
            /// </summary>
            public string MasterVisible { get; set; } = string.Empty;
        }

        /// <summary>
        /// The TransactionMenu powers, text starting empty: "H" in a flag hides its menu item.
        /// </summary>
        public class TransactionMenuClass
        {
            /// <summary>
            /// For each document kind this holder has a New and a Modify flag, and a Delete flag
            /// further down. Every one of them is text starting as "".
            /// </summary>
            public string SaleBillNew { get; set; } = string.Empty;
            public string SaleChallanNew { get; set; } = string.Empty;
            public string SaleJobNew { get; set; } = string.Empty;
            public string SaleBillModify { get; set; } = string.Empty;
            public string SaleChallanModify { get; set; } = string.Empty;
            public string SaleJobModify { get; set; } = string.Empty;
            public string PurchaseBillNew { get; set; } = string.Empty;
            public string PurchaseChallanNew { get; set; } = string.Empty;
            public string PurchaseBillModify { get; set; } = string.Empty;
            public string PurchaseChallanModify { get; set; } = string.Empty;
            public string SRBillNew { get; set; } = string.Empty;
            public string SRChallanNew { get; set; } = string.Empty;
            public string SRBillModify { get; set; } = string.Empty;
            public string SRChallanModify { get; set; } = string.Empty;
            public string PRBillNew { get; set; } = string.Empty;
            public string PRChallanNew { get; set; } = string.Empty;
            public string PRBillModify { get; set; } = string.Empty;
            public string PRChallanModify { get; set; } = string.Empty;
            public string SRWSBillNew { get; set; } = string.Empty;
            public string SRWSChallanNew { get; set; } = string.Empty;
            public string SRWSBillModify { get; set; } = string.Empty;
            public string SRWSChallanModify { get; set; } = string.Empty;
            public string PRWSBillNew { get; set; } = string.Empty;
            public string PRWSChallanNew { get; set; } = string.Empty;
            public string PRWSBillModify { get; set; } = string.Empty;
            public string PRWSChallanModify { get; set; } = string.Empty;
            public string ReplaceIssueNew { get; set; } = string.Empty;
            public string ReplaceIssueChallanNew { get; set; } = string.Empty;
            public string ReplaceIssueModify { get; set; } = string.Empty;
            public string ReplaceIssueChallanModify { get; set; } = string.Empty;
            public string ReplaceReceiveNew { get; set; } = string.Empty;
            public string ReplaceReceiveChallanNew { get; set; } = string.Empty;
            public string ReplaceReceiveModify { get; set; } = string.Empty;
            public string ReplaceReceiveChallanModify { get; set; } = string.Empty;
            /// <summary>
            /// The price-difference note flags pair Debit and Credit notes for both sales and
            /// purchases. Each pair has its own New and Modify flag.
            /// </summary>
            public string PriceDiffSaleDebitNoteNew { get; set; } = string.Empty;
            public string PriceDiffSaleCreditNoteNew { get; set; } = string.Empty;
            public string PriceDiffSaleDebitNoteModify { get; set; } = string.Empty;
            public string PriceDiffSaleCreditNoteModify { get; set; } = string.Empty;
            public string PriceDiffPurchCreditNoteNew { get; set; } = string.Empty;
            public string PriceDiffPurchDebitNoteNew { get; set; } = string.Empty;
            public string PriceDiffPurchCreditNoteModify { get; set; } = string.Empty;
            public string PriceDiffPurchDebitNoteModify { get; set; } = string.Empty;
            public string OtherIssueNew { get; set; } = string.Empty;
            public string OtherIssueModify { get; set; } = string.Empty;
            public string OtherReceiveNew { get; set; } = string.Empty;
            public string OtherReceiveModify { get; set; } = string.Empty;
            public string SaleOrderNew { get; set; } = string.Empty;
            public string SaleOrderModify { get; set; } = string.Empty;
            public string PurchaseOrderNew { get; set; } = string.Empty;
            public string PurchaseOrderModify { get; set; } = string.Empty;
            /// <summary>
            /// TransactionVisible is a separate flag from the item flags around it, like
            /// MasterVisible in the master holder.
            /// </summary>
            public string TransactionVisible { get; set; } = string.Empty;
            /// <summary>
            /// The Delete flags use their own spellings: SrBillDelete beside SRBillNew,
            /// SaleChallaDelete beside SaleChallanNew, RpIsBillDelete beside ReplaceIssueNew.
            /// Anything that reads or writes members by name must use exactly these spellings.
            /// </summary>
            public string SaleBillDelete { get; set; } = string.Empty;
            public string SaleChallaDelete { get; set; } = string.Empty;
            public string PurchaseBillDelete { get; set; } = string.Empty;
            public string PurchaseChallanDelete { get; set; } = string.Empty;
            public string SrBillDelete { get; set; } = string.Empty;
            public string SrChallanDelete { get; set; } = string.Empty;
            public string PrBillDelete { get; set; } = string.Empty;
            public string PrChallanDelete { get; set; } = string.Empty;
            public string SrWsBillDelete { get; set; } = string.Empty;
            public string SrWsChallanDelete { get; set; } = string.Empty;
            public string PrWsBillDelete { get; set; } = string.Empty;
            public string PrWsChallanDelete { get; set; } = string.Empty;
            public string RpIsBillDelete { get; set; } = string.Empty;
            public string RpIsChallanDelete { get; set; } = string.Empty;
            public string RpRcBillDelete { get; set; } = string.Empty;
            public string RpRcChallanDelete { get; set; } = string.Empty;
            public string OtherIssueDelete { get; set; } = string.Empty;
            public string OtherReceiveDelete { get; set; } = string.Empty;
            public string SaleOrderDelete { get; set; } = string.Empty;
            public string PurchaseOrderDelete { get; set; } = string.Empty;
        }

        /// <summary>
        /// The AccountsMenu powers, text starting empty: "H" in a flag hides its menu item.
        /// </summary>
        public class AccountsMenuClass
        {
            /// <summary>
            /// For each voucher kind this holder has New, Book, Days and Delete members, all text
            /// starting as "".
            /// </summary>
            public string ReceiptNew { get; set; } = string.Empty;
            public string ReceiptBook { get; set; } = string.Empty;
            /// <summary>
            /// The Days members are text too. An unset one is "" rather than 0, so any numeric use
            /// must convert text that may be empty.
            /// </summary>
            public string ReceiptDays { get; set; } = string.Empty;
            public string AccountsVisible { get; set; } = string.Empty;
            public string ReceiptDelete { get; set; } = string.Empty;
            public string PaymentNew { get; set; } = string.Empty;
            public string PaymentBook { get; set; } = string.Empty;
            public string PaymentDays { get; set; } = string.Empty;
            public string PaymentDelete { get; set; } = string.Empty;
            public string JournalNew { get; set; } = string.Empty;
            public string JournalBook { get; set; } = string.Empty;
            public string JournalDays { get; set; } = string.Empty;
            public string JournalDelete { get; set; } = string.Empty;
            public string ContraNew { get; set; } = string.Empty;
            public string ContraBook { get; set; } = string.Empty;
            public string ContraDays { get; set; } = string.Empty;
            public string ContraDelete { get; set; } = string.Empty;
            public string DebitNoteNew { get; set; } = string.Empty;
            public string DebitNoteBook { get; set; } = string.Empty;
            public string DebitNoteDays { get; set; } = string.Empty;
            public string DebitNoteDelete { get; set; } = string.Empty;
            public string CreditNoteNew { get; set; } = string.Empty;
            public string CreditNoteBook { get; set; } = string.Empty;
            public string CreditNoteDays { get; set; } = string.Empty;
            public string CreditNoteDelete { get; set; } = string.Empty;
            public string SalesNew { get; set; } = string.Empty;
            public string SalesBook { get; set; } = string.Empty;
            public string SalesDays { get; set; } = string.Empty;
            public string SalesDelete { get; set; } = string.Empty;
            public string PurchaseNew { get; set; } = string.Empty;
            public string PurchaseBook { get; set; } = string.Empty;
            public string PurchaseDays { get; set; } = string.Empty;
            public string PurchaseDelete { get; set; } = string.Empty;
            public string InterestJourNew { get; set; } = string.Empty;
            public string InterestJourBook { get; set; } = string.Empty;
            public string InterestJourDays { get; set; } = string.Empty;
            public string InterestJourDelete { get; set; } = string.Empty;
            public string TDSJourNew { get; set; } = string.Empty;
            public string TDSJourBook { get; set; } = string.Empty;
            public string TDSJourDays { get; set; } = string.Empty;
            public string TDSJourDelete { get; set; } = string.Empty;
            /// <summary>
            /// VoucherNumberEdit, VoucherDateEdit and InputGSTVoucherNew are single flags outside
            /// the four-member pattern above.
            /// </summary>
            public string VoucherNumberEdit { get; set; } = string.Empty;
            public string VoucherDateEdit { get; set; } = string.Empty;
            public string InputGSTVoucherNew { get; set; } = string.Empty;
        }

        /// <summary>
        /// The DailyAnalysisMenu powers, text starting empty: "H" in a flag hides its menu item.
        /// </summary>
        public class DailyAnalysisMenuClass
        {
            /// <summary>
            /// The three small holders that follow (daily analysis, setups, reports) use the same
            /// "" default and the same "H" rule.
            /// </summary>
            public string ProductImportIEMS { get; set; } = string.Empty;
            public string PurchaseImportIEMS { get; set; } = string.Empty;
            public string ImportFromWelsaVel { get; set; } = string.Empty;
        }

        /// <summary>
        /// The SetupsMenu powers, text starting empty: "H" in a flag hides its menu item.
        /// </summary>
        public class SetupsMenuClass
        {
            public string UtilityMergeInventoryMenu { get; set; } = string.Empty;
            public string UtilityMergeAccountsMenu { get; set; } = string.Empty;
        }

        /// <summary>
        /// The ReportsMenu powers, text starting empty: "H" in a flag hides its menu item.
        /// </summary>
        public class ReportsMenuClass
        {
            public string ParchaTotalReport { get; set; } = string.Empty;
            public string LiftingReport { get; set; } = string.Empty;
        }

        /// <summary>
        /// From here on the members belong to the outer object. Except for the three discount
        /// limits and the two log-off numbers, all of them are text starting as "".
        /// </summary>
        public string UserMobileNo { get; set; } = string.Empty;
        /// <summary>
        /// The UptoDays limits, one per document kind, are held as text, not numbers. An unset
        /// limit is "", and a reader wanting a day count must convert it and decide what "" means.
        /// </summary>
        public string SaleBillModifyUptoDays { get; set; } = string.Empty;
        public string SaleChallanModifyUptoDays { get; set; } = string.Empty;
        public string PurchaseBillModifyUptoDays { get; set; } = string.Empty;
        public string PurchaseChallanModifyUptoDays { get; set; } = string.Empty;
        public string JoblModifyUptoDays { get; set; } = string.Empty;
        public string SaleRetBillModifyUptoDays { get; set; } = string.Empty;
        public string SaleRetChallanModifyUptoDays { get; set; } = string.Empty;
        public string SaleRetExpBillModifyUptoDays { get; set; } = string.Empty;
        public string SaleRetExpChallanModifyUptoDays { get; set; } = string.Empty;
        public string RepIssuBillModifyUptoDays { get; set; } = string.Empty;
        public string RepIssuChallanModifyUptoDays { get; set; } = string.Empty;
        public string PurchaseRetBillModifyUptoDays { get; set; } = string.Empty;
        public string PurchaseRetChallanModifyUptoDays { get; set; } = string.Empty;
        public string PurchaseRetExpBillModifyUptoDays { get; set; } = string.Empty;
        public string PurchaseRetExpChallanModifyUptoDays { get; set; } = string.Empty;
        public string RepRecBillModifyUptoDays { get; set; } = string.Empty;
        public string RepRecChallanModifyUptoDays { get; set; } = string.Empty;
        public string OtherIssueModifyUptoDays { get; set; } = string.Empty;
        public string OtherRecModifyUptoDays { get; set; } = string.Empty;
        public string SaleOrderModifyUptoDays { get; set; } = string.Empty;
        public string PurchaseOrderModifyUptoDays { get; set; } = string.Empty;
        public string BalSheetViewStyel { get; set; } = string.Empty;
        /// <summary>
        /// LogOffDef is text, while LogOff and LogOffPassword are doubles starting at 0, so the
        /// three need different handling. For the two numbers, a stored 0 and "never set" cannot be
        /// told apart.
        /// </summary>
        public string LogOffDef { get; set; } = string.Empty;
        public double LogOff { get; set; } = 0;
        public double LogOffPassword { get; set; } = 0;
        public string ChangeIDPass { get; set; } = string.Empty;
        public string Godwon { get; set; } = string.Empty;
        public string UserType { get; set; } = string.Empty;
        public string Desktop { get; set; } = string.Empty;
        public string ShowTransaction { get; set; } = string.Empty;
        public string LedgerView { get; set; } = string.Empty;
        public string LedgerViewPeriod { get; set; } = string.Empty;
        public string SalesPrintUptoDays { get; set; } = string.Empty;
        public string BackDateBillingAllowed { get; set; } = string.Empty;
        public string EditItemAfterEntry { get; set; } = string.Empty;
        public string EditDatesInPUC { get; set; } = string.Empty;
        public string UserInLoop { get; set; } = string.Empty;
        public string UserPrintBill { get; set; } = string.Empty;
        public string UserWiseSeries { get; set; } = string.Empty;
        public string OnEnterSave { get; set; } = string.Empty;
        public string BarcodeWaitQty { get; set; } = string.Empty;
        public string UserWiseCashAccount { get; set; } = string.Empty;
        public string UserWiseCashAccountCode { get; set; } = string.Empty;
        public string UserEditBillEntryDate { get; set; } = string.Empty;
        public string UserExportReportInExcel { get; set; } = string.Empty;
        public string UserForSingleCompany { get; set; } = string.Empty;
        public string UserForSingleCompanyYear { get; set; } = string.Empty;
        public string UserCanDecreaseSalesRate { get; set; } = string.Empty;
        public string PrintAskInERPBilling { get; set; } = string.Empty;
        /// <summary>
        /// SuperUser is a plain text flag like its neighbours. Nothing in this type gives it any
        /// effect on the other members.
        /// </summary>
        public string SuperUser { get; set; } = string.Empty;
        public string UserCanChangeDiscountInBilling { get; set; } = string.Empty;
        public string SaveOnlyBill { get; set; } = string.Empty;
        public string NotificationAccountsModify { get; set; } = string.Empty;
        public string NotificationAccountsDelete { get; set; } = string.Empty;
        public string UserCanDirectPrintFromModify { get; set; } = string.Empty;
        public string NotificationInventoryModify { get; set; } = string.Empty;
        public string NotificationInventoryDelete { get; set; } = string.Empty;
        /// <summary>
        /// MaximumDiscount, MaximumDiscountPurchReceive and MaximumDiscountOtherIssueRec are the
        /// only discount limits held as numbers. With 0 as the default, an unset limit looks the
        /// same as a limit of zero.
        /// </summary>
        public double MaximumDiscount { get; set; } = 0;
        public string MaxDiscountNotificationToOwner { get; set; } = string.Empty;
        /// <summary>
        /// ModificationDaysAsTimeInMinutes is text like the UptoDays members, so it also needs
        /// converting before any numeric use.
        /// </summary>
        public string ModificationDaysAsTimeInMinutes { get; set; } = string.Empty;
        public string ChangeStatusCashCredit { get; set; } = string.Empty;
        public string ChangeLedgerOtherAddLess { get; set; } = string.Empty;
        public string F7ShowAllLedger { get; set; } = string.Empty;
        public double MaximumDiscountPurchReceive { get; set; } = 0;
        public string FreezeData { get; set; } = string.Empty;
        public double MaximumDiscountOtherIssueRec { get; set; } = 0;
        public string DiscountOTPtoCustomer { get; set; } = string.Empty;
        public string ShowAllSeries { get; set; } = string.Empty;

        /// <summary>
        /// Asks ProcessForm to run the structure update once; ProcessForm clears it.
        /// </summary>
        public bool DoStructurePower { get; set; }

        /// <summary>
        /// Each holder is created with the outer object, so code can reach a nested flag such as
        /// TransactionMenu.SaleBillNew straight away and read "" without a null check. Assigning a
        /// different instance replaces every flag of that menu at once.
        /// </summary>
        public MasterMenuClass MasterMenu { get; set; } = new MasterMenuClass();
        public TransactionMenuClass TransactionMenu { get; set; } = new TransactionMenuClass();
        public AccountsMenuClass AccountsMenu { get; set; } = new AccountsMenuClass();
        public DailyAnalysisMenuClass DailyAnalysisMenu { get; set; } = new DailyAnalysisMenuClass();
        public SetupsMenuClass SetupsMenu { get; set; } = new SetupsMenuClass();
        public ReportsMenuClass ReportsMenu { get; set; } = new ReportsMenuClass();
    }
}
