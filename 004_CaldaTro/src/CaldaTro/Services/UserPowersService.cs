/*
 * Builds a UserPowersClass for one user by querying the powers table through DatabaseReader and
 * copying each matching row's columns into the object and its menu sub-objects. Most permissions
 * come from slicing the pow1 string at fixed 1-based positions, one or a few characters per
 * property. Separate columns supply day limits, two timeout numbers and three numeric discount
 * caps. The connection is opened and disposed before any row is read, so the mapping works only on
 * the in-memory table. Flags and day counts are stored as raw text, and Cat is used where a null
 * column should become empty text instead of failing conversion.
 */
using System;
using System.Data;
using System.Data.Common;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using CaldaTro.Models;

namespace CaldaTro.Services
{
    /// <summary>
    /// Loads a user's powers from the powers table of the login database: the row, columns and
    /// positions that 001's UserPowerModule.power_Old reads.
    /// </summary>
    public static class UserPowersService
    {
        /// <summary>
        /// Reads "Select * from powers where userid=?". pow1 is a fixed-position flag string (Mid
        /// counts from 1 and gives empty text past its end), the *Day columns hold the
        /// modify-up-to days (first three characters), pow7 to pow9 the discount limits. With
        /// several rows the last one wins; with none the powers keep their defaults. A failed open
        /// or a value that does not convert reaches the caller, whose error dialog reports it.
        /// forLogIn is the caller's flag for the signed-in user's own load (every caller passes
        /// True); the powers read are the same.
        /// </summary>
        public static UserPowersClass GetUserPower(double userid, bool forLogIn, string connectionStringLogin)
        {
            // Created before the query so that, when no row matches, the caller still gets an
            // object carrying UserPowersClass's own initial values rather than null.
            var power = new UserPowersClass();
            // Declared outside the using block because the table is read after the connection is
            // disposed; a DataTable keeps its rows in memory, so the loop below needs no open
            // connection.
            DataTable powers;
            // The connection lives only for this one query. Disposing it here releases it even
            // when Query throws, and that exception then leaves this method unchanged.
            using (DbConnection conn = DatabaseReader.Open(connectionStringLogin))
            {
                // The user id is handed to Query together with SQL text that holds a single ?
                // placeholder for it.
                powers = DatabaseReader.Query(conn, "Select * from powers where userid=?", userid);
            }
            // Every assignment in the body is unconditional, so a later row replaces all
            // properties and nothing is merged across rows.
            foreach (DataRow row in powers.Rows)
            {
                // username goes through Cat, so a null there becomes empty text before Trim; "
                // abc " becomes "abc". The result is stored in UserMobileNo as read.
                power.UserMobileNo = Strings.Trim(Cat(row["username"]));
                // pow1 goes through Conversions.ToString directly rather than Cat, so a DBNull
                // pow1 raises InvalidCastException here instead of giving empty flags. Positions 1
                // to 177 of pow1 are each read by exactly one property below, with no gap or
                // overlap, though the lines are not in ascending order. Example: a pow1 of "YN"
                // gives ItemAdd "Y", ItemEdit "N" and "" for every later position.
                power.MasterMenu.ItemAdd = Strings.Mid(Conversions.ToString(row["pow1"]), 1, 1);
                power.MasterMenu.ItemEdit = Strings.Mid(Conversions.ToString(row["pow1"]), 2, 1);
                power.MasterMenu.ItemDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 3, 1);
                power.MasterMenu.GroupAdd = Strings.Mid(Conversions.ToString(row["pow1"]), 4, 1);
                power.MasterMenu.GroupEdit = Strings.Mid(Conversions.ToString(row["pow1"]), 5, 1);
                power.MasterMenu.GroupDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 6, 1);
                power.MasterMenu.CatgAdd = Strings.Mid(Conversions.ToString(row["pow1"]), 7, 1);
                power.MasterMenu.CatgEdit = Strings.Mid(Conversions.ToString(row["pow1"]), 8, 1);
                power.MasterMenu.CatgDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 9, 1);
                power.MasterMenu.GeneralPrice = Strings.Mid(Conversions.ToString(row["pow1"]), 10, 1);
                power.MasterMenu.DateWisePrice = Strings.Mid(Conversions.ToString(row["pow1"]), 11, 1);
                power.MasterMenu.PartyWisePrice = Strings.Mid(Conversions.ToString(row["pow1"]), 12, 1);
                power.MasterMenu.QtyWisePrice = Strings.Mid(Conversions.ToString(row["pow1"]), 13, 1);
                power.MasterMenu.LedgerAdd = Strings.Mid(Conversions.ToString(row["pow1"]), 14, 1);
                power.MasterMenu.LedgerEdit = Strings.Mid(Conversions.ToString(row["pow1"]), 15, 1);
                power.MasterMenu.LedgerDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 16, 1);
                power.MasterMenu.AcGroupAdd = Strings.Mid(Conversions.ToString(row["pow1"]), 17, 1);
                power.MasterMenu.AcGroupEdit = Strings.Mid(Conversions.ToString(row["pow1"]), 18, 1);
                // The opening-balance flags at 19 and 20 close the master block at 20 characters,
                // so a pow1 of 20 characters or fewer leaves every transaction flag empty.
                power.MasterMenu.LedgerOpening = Strings.Mid(Conversions.ToString(row["pow1"]), 19, 1);
                power.MasterMenu.StockOpening = Strings.Mid(Conversions.ToString(row["pow1"]), 20, 1);
                // Transaction flags run from 21 to 58 as New and Modify entries, one character
                // each.
                power.TransactionMenu.SaleBillNew = Strings.Mid(Conversions.ToString(row["pow1"]), 21, 1);
                power.TransactionMenu.SaleChallanNew = Strings.Mid(Conversions.ToString(row["pow1"]), 22, 1);
                power.TransactionMenu.SaleJobNew = Strings.Mid(Conversions.ToString(row["pow1"]), 23, 1);
                power.TransactionMenu.SaleBillModify = Strings.Mid(Conversions.ToString(row["pow1"]), 24, 1);
                power.TransactionMenu.SaleChallanModify = Strings.Mid(Conversions.ToString(row["pow1"]), 25, 1);
                power.TransactionMenu.SaleJobModify = Strings.Mid(Conversions.ToString(row["pow1"]), 26, 1);
                power.TransactionMenu.PurchaseBillNew = Strings.Mid(Conversions.ToString(row["pow1"]), 27, 1);
                power.TransactionMenu.PurchaseChallanNew = Strings.Mid(Conversions.ToString(row["pow1"]), 28, 1);
                power.TransactionMenu.PurchaseBillModify = Strings.Mid(Conversions.ToString(row["pow1"]), 29, 1);
                power.TransactionMenu.PurchaseChallanModify = Strings.Mid(Conversions.ToString(row["pow1"]), 30, 1);
                power.TransactionMenu.SRBillNew = Strings.Mid(Conversions.ToString(row["pow1"]), 31, 1);
                power.TransactionMenu.SRChallanNew = Strings.Mid(Conversions.ToString(row["pow1"]), 32, 1);
                power.TransactionMenu.SRBillModify = Strings.Mid(Conversions.ToString(row["pow1"]), 33, 1);
                power.TransactionMenu.SRChallanModify = Strings.Mid(Conversions.ToString(row["pow1"]), 34, 1);
                power.TransactionMenu.PRBillNew = Strings.Mid(Conversions.ToString(row["pow1"]), 35, 1);
                power.TransactionMenu.PRChallanNew = Strings.Mid(Conversions.ToString(row["pow1"]), 36, 1);
                power.TransactionMenu.PRBillModify = Strings.Mid(Conversions.ToString(row["pow1"]), 37, 1);
                power.TransactionMenu.PRChallanModify = Strings.Mid(Conversions.ToString(row["pow1"]), 38, 1);
                power.TransactionMenu.SRWSBillNew = Strings.Mid(Conversions.ToString(row["pow1"]), 39, 1);
                power.TransactionMenu.SRWSChallanNew = Strings.Mid(Conversions.ToString(row["pow1"]), 40, 1);
                power.TransactionMenu.SRWSBillModify = Strings.Mid(Conversions.ToString(row["pow1"]), 41, 1);
                power.TransactionMenu.SRWSChallanModify = Strings.Mid(Conversions.ToString(row["pow1"]), 42, 1);
                power.TransactionMenu.PRWSBillNew = Strings.Mid(Conversions.ToString(row["pow1"]), 43, 1);
                power.TransactionMenu.PRWSChallanNew = Strings.Mid(Conversions.ToString(row["pow1"]), 44, 1);
                power.TransactionMenu.PRWSBillModify = Strings.Mid(Conversions.ToString(row["pow1"]), 45, 1);
                power.TransactionMenu.PRWSChallanModify = Strings.Mid(Conversions.ToString(row["pow1"]), 46, 1);
                power.TransactionMenu.ReplaceIssueNew = Strings.Mid(Conversions.ToString(row["pow1"]), 47, 1);
                power.TransactionMenu.ReplaceIssueModify = Strings.Mid(Conversions.ToString(row["pow1"]), 48, 1);
                power.TransactionMenu.ReplaceReceiveNew = Strings.Mid(Conversions.ToString(row["pow1"]), 49, 1);
                power.TransactionMenu.ReplaceReceiveModify = Strings.Mid(Conversions.ToString(row["pow1"]), 50, 1);
                power.TransactionMenu.OtherIssueNew = Strings.Mid(Conversions.ToString(row["pow1"]), 51, 1);
                power.TransactionMenu.OtherIssueModify = Strings.Mid(Conversions.ToString(row["pow1"]), 52, 1);
                power.TransactionMenu.OtherReceiveNew = Strings.Mid(Conversions.ToString(row["pow1"]), 53, 1);
                power.TransactionMenu.OtherReceiveModify = Strings.Mid(Conversions.ToString(row["pow1"]), 54, 1);
                power.TransactionMenu.SaleOrderNew = Strings.Mid(Conversions.ToString(row["pow1"]), 55, 1);
                power.TransactionMenu.SaleOrderModify = Strings.Mid(Conversions.ToString(row["pow1"]), 56, 1);
                power.TransactionMenu.PurchaseOrderNew = Strings.Mid(Conversions.ToString(row["pow1"]), 57, 1);
                power.TransactionMenu.PurchaseOrderModify = Strings.Mid(Conversions.ToString(row["pow1"]), 58, 1);
                // Day columns are kept as text of at most three characters: "45" stays "45",
                // "1200" becomes "120" and an empty value stays "". No numeric check happens here.
                power.SaleBillModifyUptoDays = Strings.Mid(Conversions.ToString(row["sbDay"]), 1, 3);
                power.SaleChallanModifyUptoDays = Strings.Mid(Conversions.ToString(row["scDay"]), 1, 3);
                power.JoblModifyUptoDays = Strings.Mid(Conversions.ToString(row["sjDay"]), 1, 3);
                power.PurchaseBillModifyUptoDays = Strings.Mid(Conversions.ToString(row["pbDay"]), 1, 3);
                power.PurchaseChallanModifyUptoDays = Strings.Mid(Conversions.ToString(row["pcDay"]), 1, 3);
                power.SaleRetBillModifyUptoDays = Strings.Mid(Conversions.ToString(row["srbDay"]), 1, 3);
                power.SaleRetChallanModifyUptoDays = Strings.Mid(Conversions.ToString(row["srcDay"]), 1, 3);
                power.PurchaseRetBillModifyUptoDays = Strings.Mid(Conversions.ToString(row["prbDay"]), 1, 3);
                power.PurchaseRetChallanModifyUptoDays = Strings.Mid(Conversions.ToString(row["prcDay"]), 1, 3);
                power.SaleRetExpBillModifyUptoDays = Strings.Mid(Conversions.ToString(row["srebDay"]), 1, 3);
                power.SaleRetExpChallanModifyUptoDays = Strings.Mid(Conversions.ToString(row["srecDay"]), 1, 3);
                power.PurchaseRetExpBillModifyUptoDays = Strings.Mid(Conversions.ToString(row["prebDay"]), 1, 3);
                power.PurchaseRetExpChallanModifyUptoDays = Strings.Mid(Conversions.ToString(row["precDay"]), 1, 3);
                power.RepIssuBillModifyUptoDays = Strings.Mid(Conversions.ToString(row["ribDay"]), 1, 3);
                power.RepIssuChallanModifyUptoDays = Strings.Mid(Conversions.ToString(row["ricDay"]), 1, 3);
                power.RepRecBillModifyUptoDays = Strings.Mid(Conversions.ToString(row["rrbDay"]), 1, 3);
                power.RepRecChallanModifyUptoDays = Strings.Mid(Conversions.ToString(row["rrcDay"]), 1, 3);
                power.OtherIssueModifyUptoDays = Strings.Mid(Conversions.ToString(row["oiDay"]), 1, 3);
                power.OtherRecModifyUptoDays = Strings.Mid(Conversions.ToString(row["orDay"]), 1, 3);
                power.SaleOrderModifyUptoDays = Strings.Mid(Conversions.ToString(row["soDay"]), 1, 3);
                power.PurchaseOrderModifyUptoDays = Strings.Mid(Conversions.ToString(row["poDay"]), 1, 3);
                // pow1 resumes at 59, directly after PurchaseOrderModify at 58; the day columns in
                // between take no pow1 positions.
                power.BalSheetViewStyel = Strings.Mid(Conversions.ToString(row["pow1"]), 59, 1);
                // MasterVisible and TransactionVisible are read separately from the per-item
                // flags, and nothing here links their values.
                power.MasterMenu.MasterVisible = Strings.Mid(Conversions.ToString(row["pow1"]), 60, 1);
                power.TransactionMenu.TransactionVisible = Strings.Mid(Conversions.ToString(row["pow1"]), 61, 1);
                power.TransactionMenu.SaleBillDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 62, 1);
                power.TransactionMenu.SaleChallaDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 63, 1);
                // LogOffDef is a single flag at 64; the two timeout numbers come from sstime and
                // ssptime next.
                power.LogOffDef = Strings.Mid(Conversions.ToString(row["pow1"]), 64, 1);
                power.LogOff = Conversions.ToDouble(row["sstime"]);
                power.LogOffPassword = Conversions.ToDouble(row["ssptime"]);
                // ChangeIDPass sits at 65; pow1 continues at 66 after Godwon.
                power.ChangeIDPass = Strings.Mid(Conversions.ToString(row["pow1"]), 65, 1);
                // Godwon is the only single-character value taken from its own column rather than
                // from pow1, and it reads just the first character.
                power.Godwon = Strings.Mid(Conversions.ToString(row["godwon"]), 1, 1);
                power.TransactionMenu.ReplaceIssueChallanNew = Strings.Mid(Conversions.ToString(row["pow1"]), 66, 1);
                power.TransactionMenu.ReplaceIssueChallanModify = Strings.Mid(Conversions.ToString(row["pow1"]), 67, 1);
                power.TransactionMenu.ReplaceReceiveChallanNew = Strings.Mid(Conversions.ToString(row["pow1"]), 68, 1);
                power.TransactionMenu.ReplaceReceiveChallanModify = Strings.Mid(Conversions.ToString(row["pow1"]), 69, 1);
                power.UserType = Strings.Mid(Conversions.ToString(row["pow1"]), 70, 1);
                power.Desktop = Strings.Mid(Conversions.ToString(row["pow1"]), 71, 1);
                power.ShowTransaction = Strings.Mid(Conversions.ToString(row["pow1"]), 72, 1);
                power.LedgerView = Strings.Mid(Conversions.ToString(row["pow1"]), 73, 1);
                // LedgerViewPeriod is the first multi-character slice of pow1, taking 74 to 76,
                // which is why AccountsVisible starts at 77. If pow1 has 75 characters, Mid
                // returns only what exists, so the period is the two characters at 74 and 75.
                power.LedgerViewPeriod = Strings.Mid(Conversions.ToString(row["pow1"]), 74, 3);
                // Positions 78 to 97 alternate New and Book for ten voucher kinds, so each kind
                // takes two adjacent characters.
                power.AccountsMenu.AccountsVisible = Strings.Mid(Conversions.ToString(row["pow1"]), 77, 1);
                power.AccountsMenu.ReceiptNew = Strings.Mid(Conversions.ToString(row["pow1"]), 78, 1);
                power.AccountsMenu.ReceiptBook = Strings.Mid(Conversions.ToString(row["pow1"]), 79, 1);
                power.AccountsMenu.PaymentNew = Strings.Mid(Conversions.ToString(row["pow1"]), 80, 1);
                power.AccountsMenu.PaymentBook = Strings.Mid(Conversions.ToString(row["pow1"]), 81, 1);
                power.AccountsMenu.JournalNew = Strings.Mid(Conversions.ToString(row["pow1"]), 82, 1);
                power.AccountsMenu.JournalBook = Strings.Mid(Conversions.ToString(row["pow1"]), 83, 1);
                power.AccountsMenu.ContraNew = Strings.Mid(Conversions.ToString(row["pow1"]), 84, 1);
                power.AccountsMenu.ContraBook = Strings.Mid(Conversions.ToString(row["pow1"]), 85, 1);
                power.AccountsMenu.DebitNoteNew = Strings.Mid(Conversions.ToString(row["pow1"]), 86, 1);
                power.AccountsMenu.DebitNoteBook = Strings.Mid(Conversions.ToString(row["pow1"]), 87, 1);
                power.AccountsMenu.CreditNoteNew = Strings.Mid(Conversions.ToString(row["pow1"]), 88, 1);
                power.AccountsMenu.CreditNoteBook = Strings.Mid(Conversions.ToString(row["pow1"]), 89, 1);
                power.AccountsMenu.SalesNew = Strings.Mid(Conversions.ToString(row["pow1"]), 90, 1);
                power.AccountsMenu.SalesBook = Strings.Mid(Conversions.ToString(row["pow1"]), 91, 1);
                power.AccountsMenu.PurchaseNew = Strings.Mid(Conversions.ToString(row["pow1"]), 92, 1);
                power.AccountsMenu.PurchaseBook = Strings.Mid(Conversions.ToString(row["pow1"]), 93, 1);
                power.AccountsMenu.InterestJourNew = Strings.Mid(Conversions.ToString(row["pow1"]), 94, 1);
                power.AccountsMenu.InterestJourBook = Strings.Mid(Conversions.ToString(row["pow1"]), 95, 1);
                power.AccountsMenu.TDSJourNew = Strings.Mid(Conversions.ToString(row["pow1"]), 96, 1);
                power.AccountsMenu.TDSJourBook = Strings.Mid(Conversions.ToString(row["pow1"]), 97, 1);
                // The ten accounts day limits come from their own columns, each cut to three
                // characters like the inventory day columns above.
                power.AccountsMenu.ReceiptDays = Strings.Mid(Conversions.ToString(row["recDay"]), 1, 3);
                power.AccountsMenu.PaymentDays = Strings.Mid(Conversions.ToString(row["payDay"]), 1, 3);
                power.AccountsMenu.JournalDays = Strings.Mid(Conversions.ToString(row["jrnDay"]), 1, 3);
                power.AccountsMenu.ContraDays = Strings.Mid(Conversions.ToString(row["conDay"]), 1, 3);
                power.AccountsMenu.DebitNoteDays = Strings.Mid(Conversions.ToString(row["dbnDay"]), 1, 3);
                power.AccountsMenu.CreditNoteDays = Strings.Mid(Conversions.ToString(row["crnDay"]), 1, 3);
                power.AccountsMenu.SalesDays = Strings.Mid(Conversions.ToString(row["slaDay"]), 1, 3);
                power.AccountsMenu.PurchaseDays = Strings.Mid(Conversions.ToString(row["praDay"]), 1, 3);
                power.AccountsMenu.InterestJourDays = Strings.Mid(Conversions.ToString(row["intDay"]), 1, 3);
                power.AccountsMenu.TDSJourDays = Strings.Mid(Conversions.ToString(row["tdsDay"]), 1, 3);
                // Delete flags for the ten voucher kinds follow at 98 to 107. The last two run
                // TDSJour then InterestJour, which is the reverse of their order in the New and
                // Book pairs at 94 to 97.
                power.AccountsMenu.ReceiptDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 98, 1);
                power.AccountsMenu.PaymentDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 99, 1);
                power.AccountsMenu.JournalDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 100, 1);
                power.AccountsMenu.ContraDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 101, 1);
                power.AccountsMenu.DebitNoteDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 102, 1);
                power.AccountsMenu.CreditNoteDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 103, 1);
                power.AccountsMenu.SalesDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 104, 1);
                power.AccountsMenu.PurchaseDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 105, 1);
                power.AccountsMenu.TDSJourDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 106, 1);
                power.AccountsMenu.InterestJourDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 107, 1);
                // Inventory delete flags fill 108 to 125, one per document kind, eighteen in all.
                power.TransactionMenu.PurchaseBillDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 108, 1);
                power.TransactionMenu.PurchaseChallanDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 109, 1);
                power.TransactionMenu.SrBillDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 110, 1);
                power.TransactionMenu.SrChallanDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 111, 1);
                power.TransactionMenu.PrBillDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 112, 1);
                power.TransactionMenu.PrChallanDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 113, 1);
                power.TransactionMenu.SrWsBillDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 114, 1);
                power.TransactionMenu.SrWsChallanDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 115, 1);
                power.TransactionMenu.PrWsBillDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 116, 1);
                power.TransactionMenu.PrWsChallanDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 117, 1);
                power.TransactionMenu.RpIsBillDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 118, 1);
                power.TransactionMenu.RpIsChallanDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 119, 1);
                power.TransactionMenu.RpRcBillDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 120, 1);
                power.TransactionMenu.RpRcChallanDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 121, 1);
                power.TransactionMenu.OtherIssueDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 122, 1);
                power.TransactionMenu.OtherReceiveDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 123, 1);
                power.TransactionMenu.SaleOrderDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 124, 1);
                power.TransactionMenu.PurchaseOrderDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 125, 1);
                // VoucherNumberEdit and VoucherDateEdit at 126 and 127 belong to AccountsMenu,
                // although they come right after the inventory delete block.
                power.AccountsMenu.VoucherNumberEdit = Strings.Mid(Conversions.ToString(row["pow1"]), 126, 1);
                power.AccountsMenu.VoucherDateEdit = Strings.Mid(Conversions.ToString(row["pow1"]), 127, 1);
                // slPrnDays is a separate column cut to three characters and takes no pow1
                // position; pow1 resumes at 128 on the next line.
                power.SalesPrintUptoDays = Strings.Mid(Conversions.ToString(row["slPrnDays"]), 1, 3);
                power.BackDateBillingAllowed = Strings.Mid(Conversions.ToString(row["pow1"]), 128, 1);
                power.EditItemAfterEntry = Strings.Mid(Conversions.ToString(row["pow1"]), 129, 1);
                power.EditDatesInPUC = Strings.Mid(Conversions.ToString(row["pow1"]), 130, 1);
                power.UserInLoop = Strings.Mid(Conversions.ToString(row["pow1"]), 131, 1);
                power.UserPrintBill = Strings.Mid(Conversions.ToString(row["pow1"]), 132, 1);
                // UserWiseSeries takes two characters, 133 and 134, so OnEnterSave sits at 135.
                power.UserWiseSeries = Strings.Mid(Conversions.ToString(row["pow1"]), 133, 2);
                power.OnEnterSave = Strings.Mid(Conversions.ToString(row["pow1"]), 135, 1);
                power.BarcodeWaitQty = Strings.Mid(Conversions.ToString(row["pow1"]), 136, 1);
                power.UserWiseCashAccount = Strings.Mid(Conversions.ToString(row["pow1"]), 137, 1);
                // UserWiseCashAccountCode takes four characters, 138 to 141, and is not trimmed,
                // so spaces inside the slice stay in the value. If pow1 ends at 139, the code
                // holds only two characters.
                power.UserWiseCashAccountCode = Strings.Mid(Conversions.ToString(row["pow1"]), 138, 4);
                power.AccountsMenu.InputGSTVoucherNew = Strings.Mid(Conversions.ToString(row["pow1"]), 142, 1);
                power.UserEditBillEntryDate = Strings.Mid(Conversions.ToString(row["pow1"]), 143, 1);
                power.UserExportReportInExcel = Strings.Mid(Conversions.ToString(row["pow1"]), 144, 1);
                power.UserForSingleCompany = Strings.Mid(Conversions.ToString(row["pow1"]), 145, 1);
                // UserForSingleCompanyYear takes 146 and 147, so the next single flag is at 148.
                power.UserForSingleCompanyYear = Strings.Mid(Conversions.ToString(row["pow1"]), 146, 2);
                power.UserCanDecreaseSalesRate = Strings.Mid(Conversions.ToString(row["pow1"]), 148, 1);
                power.PrintAskInERPBilling = Strings.Mid(Conversions.ToString(row["pow1"]), 149, 1);
                power.TransactionMenu.PriceDiffSaleDebitNoteNew = Strings.Mid(Conversions.ToString(row["pow1"]), 150, 1);
                power.TransactionMenu.PriceDiffSaleCreditNoteNew = Strings.Mid(Conversions.ToString(row["pow1"]), 151, 1);
                power.TransactionMenu.PriceDiffSaleDebitNoteModify = Strings.Mid(Conversions.ToString(row["pow1"]), 152, 1);
                power.TransactionMenu.PriceDiffSaleCreditNoteModify = Strings.Mid(Conversions.ToString(row["pow1"]), 153, 1);
                power.TransactionMenu.PriceDiffPurchDebitNoteNew = Strings.Mid(Conversions.ToString(row["pow1"]), 154, 1);
                power.TransactionMenu.PriceDiffPurchCreditNoteNew = Strings.Mid(Conversions.ToString(row["pow1"]), 155, 1);
                power.TransactionMenu.PriceDiffPurchDebitNoteModify = Strings.Mid(Conversions.ToString(row["pow1"]), 156, 1);
                power.TransactionMenu.PriceDiffPurchCreditNoteModify = Strings.Mid(Conversions.ToString(row["pow1"]), 157, 1);
                // Positions 158 to 165 are eight more single flags.
                power.SuperUser = Strings.Mid(Conversions.ToString(row["pow1"]), 158, 1);
                power.UserCanChangeDiscountInBilling = Strings.Mid(Conversions.ToString(row["pow1"]), 159, 1);
                power.SaveOnlyBill = Strings.Mid(Conversions.ToString(row["pow1"]), 160, 1);
                power.NotificationAccountsModify = Strings.Mid(Conversions.ToString(row["pow1"]), 161, 1);
                power.NotificationAccountsDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 162, 1);
                power.UserCanDirectPrintFromModify = Strings.Mid(Conversions.ToString(row["pow1"]), 163, 1);
                power.NotificationInventoryModify = Strings.Mid(Conversions.ToString(row["pow1"]), 164, 1);
                power.NotificationInventoryDelete = Strings.Mid(Conversions.ToString(row["pow1"]), 165, 1);
                // pow9 passes through Cat and then Val, so a null becomes "" and then 0. Val reads
                // the leading number and stops at the first character it cannot parse: "12.5%"
                // gives 12.5 and "abc" gives 0.
                power.MaximumDiscount = Conversion.Val(Cat(row["pow9"]));
                power.MaxDiscountNotificationToOwner = Strings.Mid(Conversions.ToString(row["pow1"]), 166, 1);
                // This flag is only stored; the day strings above are still read as plain
                // three-character text.
                power.ModificationDaysAsTimeInMinutes = Strings.Mid(Conversions.ToString(row["pow1"]), 167, 1);
                power.DailyAnalysisMenu.ProductImportIEMS = Strings.Mid(Conversions.ToString(row["pow1"]), 168, 1);
                power.DailyAnalysisMenu.PurchaseImportIEMS = Strings.Mid(Conversions.ToString(row["pow1"]), 169, 1);
                power.SetupsMenu.UtilityMergeInventoryMenu = Strings.Mid(Conversions.ToString(row["pow1"]), 170, 1);
                power.SetupsMenu.UtilityMergeAccountsMenu = Strings.Mid(Conversions.ToString(row["pow1"]), 171, 1);
                power.DailyAnalysisMenu.ImportFromWelsaVel = Strings.Mid(Conversions.ToString(row["pow1"]), 172, 1);
                power.ChangeStatusCashCredit = Strings.Mid(Conversions.ToString(row["pow1"]), 173, 1);
                power.ChangeLedgerOtherAddLess = Strings.Mid(Conversions.ToString(row["pow1"]), 174, 1);
                power.F7ShowAllLedger = Strings.Mid(Conversions.ToString(row["pow1"]), 175, 1);
                // pow8, and pow7 below, take the same Cat-then-Val route as pow9, so a null or
                // non-numeric value becomes 0 rather than an error.
                power.MaximumDiscountPurchReceive = Conversion.Val(Cat(row["pow8"]));
                power.FreezeData = Strings.Mid(Conversions.ToString(row["pow1"]), 176, 1);
                power.MaximumDiscountOtherIssueRec = Conversion.Val(Cat(row["pow7"]));
                // Position 177 is the last one read, and any characters of pow1 beyond it are
                // ignored.
                power.DiscountOTPtoCustomer = Strings.Mid(Conversions.ToString(row["pow1"]), 177, 1);
            }
            // The same object comes back whether zero, one or several rows matched, and nothing in
            // it records how many rows were found.
            return power;
        }

        /// <summary>
        /// A column joined with String.Empty (VB &amp;): null reads as empty text.
        /// </summary>
        private static string Cat(object value)
        {
            // Operators.ConcatenateObject follows VB's & rules, so both DBNull and null
            // concatenate as empty text. The result is already a String, and Conversions.ToString
            // only changes its static type: DBNull gives "" and 7 gives "7".
            return Conversions.ToString(Operators.ConcatenateObject(value, string.Empty));
        }
    }
}
