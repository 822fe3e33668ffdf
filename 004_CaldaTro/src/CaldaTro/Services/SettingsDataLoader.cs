/*
 * Builds a Settings object from a company-year Access database. LoadSetups opens the connection
 * through DatabaseReader, pulls every slipno row ordered by srno, and hands the srno 1 row to
 * ReadRow1 and the srno 2 row to ReadRow2. Both fill the same Settings instance field by field,
 * mostly by cutting single characters or short runs out of the packed text columns mf1 and mf8
 * with 1-based Strings.Mid. Text and Cat turn the column values into strings for that slicing. One
 * try block covers the query and both rows, so the first conversion error ends all reading and the
 * partly filled object is returned.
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
    /// Loads the company-year setups from the slipno table, the rows and columns that 001's
    /// setupmodule.Load_Setups reads, with the same Visual Basic conversions.
    /// </summary>
    public static class SettingsDataLoader
    {
        /// <summary>
        /// Reads "select * from slipno order by srno": row 1 holds the fixed-position flag strings
        /// (mf1, mf8 and the others), row 2 the GST date, points, PDF, freeze and shop settings.
        /// A failed open reaches the caller. A value that does not convert stops the parse at that
        /// field, as in Load_Setups: the settings read so far are kept, the rest keep their
        /// defaults.
        /// </summary>
        public static Settings LoadSetups(string connectionString)
        {
            // The object is created before the connection is opened. Whatever the rows set before
            // a failure is what gets returned, and the result is never null.
            var s = new Settings();
            // The using closes the connection on every path, including a swallowed parse failure.
            // Open sits outside the try, so a bad path or connection string throws to the caller
            // instead of producing a default Settings.
            using (DbConnection conn = DatabaseReader.Open(connectionString))
            {
                // The try also encloses the query. A missing slipno table, or a column name that
                // row[...] cannot find, is swallowed like a bad value, and the caller gets only
                // the fields set before that point.
                try
                {
                    // Query copies all rows into memory before any is parsed, and order by srno
                    // makes row 1 come before row 2. The two rows set different Settings members,
                    // so the order matters only because a failure in row 1 leaves row 2 unread.
                    DataTable slipno = DatabaseReader.Query(conn, "select * from slipno order by srno");
                    // Rows whose srno is neither 1 nor 2 are passed over. If two rows share srno
                    // 1, both are read in turn and the later one's values win.
                    foreach (DataRow row in slipno.Rows)
                    {
                        // The VB object comparison works by value, so a stored 1 matches whether
                        // the provider returns it as an integer or as a floating-point number.
                        if (Operators.ConditionalCompareObjectEqual(row["srno"], 1, false))
                        {
                            ReadRow1(s, row);
                        }
                        else if (Operators.ConditionalCompareObjectEqual(row["srno"], 2, false))
                        {
                            ReadRow2(s, row);
                        }
                    }
                }
                catch (Exception)
                {
                    // Load_Setups swallows a parse failure the same way.
                }
            }
            // Reached after a complete read and after a swallowed failure alike; the return value
            // alone does not tell the caller which happened.
            return s;
        }

        /// <summary>
        /// Statements run in code order, not position order, so which settings survive a failure
        /// depends on which line fails. Strings.Mid returns "" when the start lies past the end of
        /// the text and fewer characters near the end, so a short mf1 yields empty flags rather
        /// than errors. Only the three Conversions.ToShort lines (Deci, DaysOfDelv, DeciStock)
        /// throw on a blank or non-digit slice.
        /// </summary>
        private static void ReadRow1(Settings s, DataRow row)
        {
            // The three ledger codes use Cat rather than Text and take the whole value, untrimmed.
            // In row 2, footi1 is read again as ShopCode.
            s.OtherAddLess1_LedgerCode = Cat(row["footi1"]);
            s.OtherAddLess2_LedgerCode = Cat(row["footi2"]);
            s.OtherAddLess3_LedgerCode = Cat(row["footi3"]);
            // Theme, and every later Conversions.ToString read of a whole column, copies the value
            // as text with no slicing or trimming.
            s.Theme = Conversions.ToString(row["mf12"]);
            // Each Mid(…, n, 1) takes the nth character, counting from 1. For example, mf1 "YN…"
            // gives Itmcode "Y" and Realcust "N". The mf1 reads cover positions 1 through 236 with
            // no gaps. There are two-character runs at 25, 43, 56, 58, 78, 95 and 110, and a
            // ten-character run at 174, so widening any field shifts every later position.
            s.Itmcode = Strings.Mid(Text(row["mf1"]), 1, 1);
            s.Realcust = Strings.Mid(Text(row["mf1"]), 2, 1);
            s.Askbatch = Strings.Mid(Text(row["mf1"]), 3, 1);
            s.Withitemintransaction = Strings.Mid(Text(row["mf1"]), 4, 1);
            // Deci is the fifth character of mf1 converted to a short: "2" gives 2. A blank, a
            // letter, or an mf1 shorter than five characters throws here. Only the ledger codes,
            // Theme and Itmcode through Withitemintransaction are set by then; OthEffect1 onward
            // and all of row 2 are left unread.
            s.Deci = Conversions.ToShort(Strings.Mid(Text(row["mf1"]), 5, 1));
            s.OthEffect1 = Strings.Mid(Text(row["mf1"]), 6, 1);
            s.OthEffect2 = Strings.Mid(Text(row["mf1"]), 7, 1);
            s.OthEffect3 = Strings.Mid(Text(row["mf1"]), 8, 1);
            s.CaptionRateA = Strings.Mid(Text(row["mf2"]), 1, 7);
            s.CaptionRateB = Strings.Mid(Text(row["mf2"]), 8, 7);
            s.CaptionRateC = Strings.Mid(Text(row["mf2"]), 15, 7);
            s.CaptionRateD = Strings.Mid(Text(row["mf2"]), 22, 7);
            s.CaptionRateE = Strings.Mid(Text(row["mf2"]), 29, 7);
            s.CaptionRateF = Strings.Mid(Text(row["mf2"]), 36, 7);
            s.CaptionRateG = Strings.Mid(Text(row["mf2"]), 43, 7);
            s.CaptionRateH = Strings.Mid(Text(row["mf2"]), 50, 7);
            s.CaptionRateI = Strings.Mid(Text(row["mf2"]), 57, 7);
            // BatchHeading takes up to the first five characters of mf3. Mid returns fewer if the
            // text is shorter and adds no padding.
            s.BatchHeading = Strings.Mid(Text(row["mf3"]), 1, 5);
            // The reads jump back to mf1 at position 9 after the mf2 and mf3 lines. This
            // interleaving is why a failure cuts the settings at a statement, not at a position.
            s.Status = Strings.Mid(Text(row["mf1"]), 9, 1);
            s.AskSalesman = Strings.Mid(Text(row["mf1"]), 10, 1);
            s.ZeroBill = Strings.Mid(Text(row["mf1"]), 11, 1);
            s.AskBillno = Strings.Mid(Text(row["mf1"]), 12, 1);
            s.GenRates = Strings.Mid(Text(row["mf1"]), 13, 1);
            s.AskCategary = Strings.Mid(Text(row["mf1"]), 14, 1);
            s.FreeQty = Strings.Mid(Text(row["mf1"]), 15, 1);
            s.ItemDisc = Strings.Mid(Text(row["mf1"]), 16, 1);
            // AmtWithItem takes up to the first five characters of mf4, untrimmed.
            s.AmtWithItem = Strings.Mid(Text(row["mf4"]), 1, 5);
            s.AskLedgerCode = Strings.Mid(Text(row["mf1"]), 17, 1);
            s.MultiUnitBill = Strings.Mid(Text(row["mf1"]), 18, 1);
            // mf5 holds two units in fixed slots, characters 1–10 and 11–15, and each is trimmed.
            // For example, "Box       Pcs  " gives Head1unit "Box" and Head2unit "Pcs".
            s.Head1unit = Strings.Trim(Strings.Mid(Text(row["mf5"]), 1, 10));
            s.Head2unit = Strings.Trim(Strings.Mid(Text(row["mf5"]), 11, 5));
            s.AskExp = Strings.Mid(Text(row["mf1"]), 19, 1);
            s.AskColor = Strings.Mid(Text(row["mf1"]), 20, 1);
            s.AskChallan = Strings.Mid(Text(row["mf1"]), 21, 1);
            s.RatesFrom = Strings.Mid(Text(row["mf1"]), 22, 1);
            s.WithItem = Strings.Mid(Text(row["mf1"]), 23, 1);
            s.BillRate = Strings.Mid(Text(row["mf1"]), 24, 1);
            // DaysOfDelv converts characters 25 and 26 together: "07" gives 7 and "15" gives 15. A
            // blank or non-digit pair throws and stops reading here; Deci has already been set by
            // this point.
            s.DaysOfDelv = Conversions.ToShort(Strings.Mid(Text(row["mf1"]), 25, 2));
            s.JobEntryNo = Strings.Mid(Text(row["mf1"]), 27, 1);
            s.JobFrame = Strings.Mid(Text(row["mf1"]), 28, 1);
            s.PurChallNo = Strings.Mid(Text(row["mf1"]), 29, 1);
            // The email values are copied whole through Text, with no slicing, so text of any
            // length is kept.
            s.EmailID = Text(row["misc17"]);
            s.EmailPassword = Text(row["misc18"]);
            s.EmailSignature = Text(row["misc19"]);
            s.EmailSmtpName = Text(row["misc15"]);
            s.EmailSmtpPort = Text(row["misc16"]);
            // DeciStock, at position 30, is the last short conversion in row 1. A non-digit there
            // leaves Barcode and everything after it unread.
            s.DeciStock = Conversions.ToShort(Strings.Mid(Text(row["mf1"]), 30, 1));
            s.Barcode = Strings.Mid(Text(row["mf1"]), 31, 1);
            s.BarcodeFrom = Strings.Mid(Text(row["mf6"]), 1, 12);
            s.PrintAll = Strings.Mid(Text(row["mf1"]), 32, 1);
            s.PrintCopies = Strings.Mid(Text(row["mf1"]), 33, 1);
            s.PrintCopiesReport = Strings.Mid(Text(row["mf1"]), 34, 1);
            s.PrintODT = Strings.Mid(Text(row["mf1"]), 35, 1);
            // misc10 is a second packed flag string. Its characters 1–8 are read at separate
            // lines: Sms at 1, the job flags at 2–4, the bill flags at 5–6 and the rent flags at
            // 7–8.
            s.Sms = Strings.Mid(Text(row["misc10"]), 1, 1);
            s.SmsUserId = Text(row["misc11"]);
            s.SmsPassword = Text(row["misc12"]);
            s.SmsSenderid = Text(row["misc13"]);
            s.AskJobLabelFormat = Strings.Mid(Text(row["mf1"]), 36, 1);
            s.AskJobDia = Strings.Mid(Text(row["mf1"]), 37, 1);
            s.SmsJobSend = Strings.Mid(Text(row["misc10"]), 2, 1);
            s.SmsJobSendAsk = Strings.Mid(Text(row["misc10"]), 3, 1);
            s.SmsJobToAdmin = Strings.Mid(Text(row["misc10"]), 4, 1);
            // A length of 100 from position 1 caps SmsAdminNo at 100 characters; shorter text is
            // kept as it is.
            s.SmsAdminNo = Strings.Mid(Text(row["misc9"]), 1, 100);
            s.BatchCreate = Strings.Mid(Text(row["mf1"]), 38, 1);
            s.RateOnUnit = Strings.Mid(Text(row["mf1"]), 39, 1);
            s.ItemBoxNo = Strings.Mid(Text(row["mf1"]), 40, 1);
            s.AskJobRefNo = Strings.Mid(Text(row["mf1"]), 41, 1);
            s.WaitOnUnit = Strings.Mid(Text(row["mf1"]), 42, 1);
            s.AccVchAsk = Strings.Mid(Text(row["mf10"]), 1, 1);
            // LogOff takes characters 43–44 as text without converting them. "05" stays "05", and
            // a blank gives "" with no error, unlike DaysOfDelv. The same holds for SalInEx,
            // PurInEx, Store, RentTime and LogOffPassword.
            s.LogOff = Strings.Mid(Text(row["mf1"]), 43, 2);
            s.AskMfd = Strings.Mid(Text(row["mf1"]), 45, 1);
            s.BillDisHowMany = Strings.Mid(Text(row["mf1"]), 46, 1);
            s.AskPatient = Strings.Mid(Text(row["mf1"]), 47, 1);
            // Each patient and doctor heading comes from its own misc column, cut to its own
            // length: 14, 6, 7, 8, 6 and 7 characters.
            s.PatientNameHed = Strings.Mid(Text(row["misc3"]), 1, 14);
            s.PatientMobileHed = Strings.Mid(Text(row["misc4"]), 1, 6);
            s.PatientAddHed = Strings.Mid(Text(row["misc5"]), 1, 7);
            s.AskDoctor = Strings.Mid(Text(row["mf1"]), 48, 1);
            s.DoctorNameHed = Strings.Mid(Text(row["misc6"]), 1, 8);
            s.DoctorRefHed = Strings.Mid(Text(row["misc7"]), 1, 6);
            s.DoctorAddHed = Strings.Mid(Text(row["misc8"]), 1, 7);
            s.Licence = Strings.Mid(Text(row["mf1"]), 49, 1);
            s.RateOnQtyBases = Strings.Mid(Text(row["mf1"]), 50, 1);
            // BarcodeQty reads mf7 whole. In row 2 the same column supplies PointToAmountRate.
            s.BarcodeQty = Conversions.ToString(row["mf7"]);
            s.BarcodeWaitQty = Strings.Mid(Text(row["mf1"]), 51, 1);
            s.SmsJobPowerDetail = Strings.Mid(Text(row["mf1"]), 52, 1);
            s.DontGoQty = Strings.Mid(Text(row["mf1"]), 53, 1);
            s.EndKey = Strings.Mid(Text(row["mf1"]), 54, 1);
            s.AskVatType = Strings.Mid(Text(row["mf1"]), 55, 1);
            s.SalInEx = Strings.Mid(Text(row["mf1"]), 56, 2);
            s.PurInEx = Strings.Mid(Text(row["mf1"]), 58, 2);
            s.OpticalPower = Strings.Mid(Text(row["mf1"]), 60, 1);
            s.StockInUnit = Strings.Mid(Text(row["mf1"]), 61, 1);
            s.Series_Sale = Strings.Mid(Text(row["mf1"]), 62, 1);
            s.Series_Purc = Strings.Mid(Text(row["mf1"]), 63, 1);
            s.Series_SR = Strings.Mid(Text(row["mf1"]), 64, 1);
            s.Series_PR = Strings.Mid(Text(row["mf1"]), 65, 1);
            s.Series_SRWS = Strings.Mid(Text(row["mf1"]), 66, 1);
            s.Series_PRWS = Strings.Mid(Text(row["mf1"]), 67, 1);
            s.Series_RI = Strings.Mid(Text(row["mf1"]), 68, 1);
            s.Series_RR = Strings.Mid(Text(row["mf1"]), 69, 1);
            s.Series_OI = Strings.Mid(Text(row["mf1"]), 70, 1);
            s.Series_OR = Strings.Mid(Text(row["mf1"]), 71, 1);
            s.Series_SO = Strings.Mid(Text(row["mf1"]), 72, 1);
            s.Series_PO = Strings.Mid(Text(row["mf1"]), 73, 1);
            s.LoadChallan = Strings.Mid(Text(row["mf1"]), 74, 1);
            s.LoadOrder = Strings.Mid(Text(row["mf1"]), 75, 1);
            s.LoadJob = Strings.Mid(Text(row["mf1"]), 76, 1);
            s.Excise = Strings.Mid(Text(row["mf1"]), 77, 1);
            // The four excise values each take up to the first seven characters of their own
            // column.
            s.ExciseMrp = Strings.Mid(Text(row["bedonp"]), 1, 7);
            s.ExciseBED = Strings.Mid(Text(row["bedp"]), 1, 7);
            s.ExciseEC = Strings.Mid(Text(row["ecessp"]), 1, 7);
            s.ExciseHEC = Strings.Mid(Text(row["hecessp"]), 1, 7);
            s.Store = Strings.Mid(Text(row["mf1"]), 78, 2);
            s.StoreAsk = Strings.Mid(Text(row["mf1"]), 80, 1);
            s.StockNegative = Strings.Mid(Text(row["mf1"]), 81, 1);
            s.DiscAfter = Strings.Mid(Text(row["mf1"]), 82, 1);
            s.CalculatioSale = Strings.Mid(Text(row["mf1"]), 83, 1);
            s.CalculatiooPur = Strings.Mid(Text(row["mf1"]), 84, 1);
            s.TaxInOthIssue = Strings.Mid(Text(row["mf1"]), 85, 1);
            s.TaxInOthRecv = Strings.Mid(Text(row["mf1"]), 86, 1);
            s.AskArea = Strings.Mid(Text(row["mf1"]), 87, 1);
            s.AskRout = Strings.Mid(Text(row["mf1"]), 88, 1);
            s.PrintFormatAsk = Strings.Mid(Text(row["mf1"]), 89, 1);
            s.AskOpdReceiptPrint = Strings.Mid(Text(row["mf1"]), 90, 1);
            s.AskOpdPrescriptionPrint = Strings.Mid(Text(row["mf1"]), 91, 1);
            s.SmsBillSend = Strings.Mid(Text(row["misc10"]), 5, 1);
            s.SmsBillSendAsk = Strings.Mid(Text(row["misc10"]), 6, 1);
            s.SaveAccounts = Strings.Mid(Text(row["mf1"]), 92, 1);
            s.OldDealIssue = Strings.Mid(Text(row["mf1"]), 93, 1);
            s.OldDealReceive = Strings.Mid(Text(row["mf1"]), 94, 1);
            s.RentTime = Strings.Mid(Text(row["mf1"]), 95, 2);
            s.VolumeDisAsk = Strings.Mid(Text(row["mf1"]), 97, 1);
            s.VolumeDis1 = Strings.Mid(Text(row["mf1"]), 98, 1);
            s.VolumeDis2 = Strings.Mid(Text(row["mf1"]), 99, 1);
            s.VolumeDisAB = Strings.Mid(Text(row["mf1"]), 100, 1);
            s.BatchInOrder = Strings.Mid(Text(row["mf1"]), 101, 1);
            s.AutoDiffrentBill = Strings.Mid(Text(row["mf1"]), 102, 1);
            s.AutoDiffrentBillSeries = Strings.Mid(Text(row["mf1"]), 103, 1);
            s.RackNo = Strings.Mid(Text(row["mf1"]), 104, 1);
            s.DeletedItems = Strings.Mid(Text(row["mf1"]), 105, 1);
            s.CRM = Strings.Mid(Text(row["mf1"]), 106, 1);
            s.SmsRentSendAsk = Strings.Mid(Text(row["misc10"]), 7, 1);
            s.SmsRentSend = Strings.Mid(Text(row["misc10"]), 8, 1);
            s.RateRentDefault = Strings.Mid(Text(row["mf1"]), 107, 1);
            s.PrinterDialoge_Transaction = Strings.Mid(Text(row["mf1"]), 108, 1);
            s.PrintReportDateTime = Strings.Mid(Text(row["mf1"]), 109, 1);
            s.LogOffPassword = Strings.Mid(Text(row["mf1"]), 110, 2);
            s.AskTaxPaid = Strings.Mid(Text(row["mf1"]), 112, 1);
            s.AskMrpTax = Strings.Mid(Text(row["mf1"]), 113, 1);
            s.LogBook = Strings.Mid(Text(row["mf1"]), 114, 1);
            s.PrinterDialoge_Report = Strings.Mid(Text(row["mf1"]), 115, 1);
            s.MarkCheckItem = Strings.Mid(Text(row["mf1"]), 116, 1);
            s.MarkCheckBill = Strings.Mid(Text(row["mf1"]), 117, 1);
            s.ItmCodeInTransaction = Strings.Mid(Text(row["mf1"]), 118, 1);
            s.ExciseAsk = Strings.Mid(Text(row["mf1"]), 119, 1);
            s.BillToLedger = Strings.Mid(Text(row["mf1"]), 120, 1);
            s.BillToAreaRout = Strings.Mid(Text(row["mf1"]), 121, 1);
            s.WaitAfterQty = Strings.Mid(Text(row["mf1"]), 122, 1);
            s.ChallanUpdateDelete = Strings.Mid(Text(row["mf1"]), 123, 1);
            s.Salt = Strings.Mid(Text(row["mf1"]), 124, 1);
            s.ExciseAccount = Strings.Mid(Text(row["mf1"]), 125, 1);
            s.MaintainPrintNo = Strings.Mid(Text(row["mf1"]), 126, 1);
            // ExpDaySales and ExpDayPur copy expdays and expdayp whole, as text.
            s.ExpDaySales = Conversions.ToString(row["expdays"]);
            s.ExpDayPur = Conversions.ToString(row["expdayp"]);
            s.ExpDaySalesIndicate = Strings.Mid(Text(row["mf1"]), 127, 1);
            s.ExpDayPurIndicate = Strings.Mid(Text(row["mf1"]), 128, 1);
            s.CounterRetailSale = Strings.Mid(Text(row["mf1"]), 129, 1);
            s.CounterSaleEnterWork = Strings.Mid(Text(row["mf1"]), 130, 1);
            s.SalManItemWise = Strings.Mid(Text(row["mf1"]), 131, 1);
            s.SalManItemWiseLoop = Strings.Mid(Text(row["mf1"]), 132, 1);
            // SmsPort keeps up to the first ten characters of smsPort.
            s.SmsPort = Strings.Mid(Text(row["smsPort"]), 1, 10);
            s.GroupWiseStockStatus = Strings.Mid(Text(row["mf1"]), 133, 1);
            s.SecondarySalesReport = Strings.Mid(Text(row["mf1"]), 134, 1);
            s.RateChangeSave = Strings.Mid(Text(row["mf1"]), 135, 1);
            s.LBT = Strings.Mid(Text(row["mf1"]), 136, 1);
            s.ExciseAsService = Strings.Mid(Text(row["mf1"]), 137, 1);
            s.BricksOutputDetail = Strings.Mid(Text(row["mf1"]), 138, 1);
            s.BricksTransport = Strings.Mid(Text(row["mf1"]), 139, 1);
            s.ScheduleH = Strings.Mid(Text(row["mf1"]), 140, 1);
            s.Narco = Strings.Mid(Text(row["mf1"]), 141, 1);
            s.AutoRemark = Strings.Mid(Text(row["mf1"]), 142, 1);
            s.RemarkOnItemName = Strings.Mid(Text(row["mf1"]), 143, 1);
            s.ScheduleHBilling = Strings.Mid(Text(row["mf1"]), 144, 1);
            s.ScheduleH1 = Strings.Mid(Text(row["mf1"]), 145, 1);
            s.BricksPageNo = Strings.Mid(Text(row["mf1"]), 146, 1);
            s.BalancingMethod = Strings.Mid(Text(row["mf1"]), 147, 1);
            // SmsSignature is trimmed at both ends but not cut to any length.
            s.SmsSignature = Strings.Trim(Text(row["smsSign"]));
            s.ExciseInReceive = Strings.Mid(Text(row["mf1"]), 148, 1);
            s.ItemInHindi = Strings.Mid(Text(row["mf1"]), 149, 1);
            s.BarcodeAtuoGenerate = Strings.Mid(Text(row["mf1"]), 150, 1);
            // Row 2 reads this same column under the name pwdkiler. DataRow falls back to a
            // case-insensitive name match, so both names reach the column. PwdKiler keeps up to
            // its first 99 characters.
            s.PwdKiler = Strings.Mid(Text(row["pwdKiler"]), 1, 99);
            s.VoucherPrint = Strings.Mid(Text(row["mf1"]), 151, 1);
            s.LossIndication = Strings.Mid(Text(row["mf1"]), 152, 1);
            s.PartyAddOutinBill = Strings.Mid(Text(row["mf1"]), 153, 1);
            s.EntryNoinBill = Strings.Mid(Text(row["mf1"]), 154, 1);
            s.VoucherBlockDay = Strings.Mid(Text(row["mf1"]), 155, 1);
            s.TestReportItemWise = Strings.Mid(Text(row["mf1"]), 156, 1);
            s.ItemCodeDuplicate = Strings.Mid(Text(row["mf1"]), 157, 1);
            s.StockNegativeIndicate = Strings.Mid(Text(row["mf1"]), 158, 1);
            s.AutoPartyAnalysis = Strings.Mid(Text(row["mf1"]), 159, 1);
            s.LineInTransaction = Strings.Mid(Text(row["mf1"]), 160, 1);
            s.AskChlNo = Strings.Mid(Text(row["mf1"]), 161, 1);
            s.AskCashInBill = Strings.Mid(Text(row["mf1"]), 162, 1);
            // The four optical headings each keep up to the first ten characters of their own hed
            // column.
            s.HeadSph = Strings.Mid(Text(row["hedsph"]), 1, 10);
            s.HeadCyl = Strings.Mid(Text(row["hedcyl"]), 1, 10);
            s.HeadAxis = Strings.Mid(Text(row["hedaxis"]), 1, 10);
            s.HeadAddd = Strings.Mid(Text(row["hedaddd"]), 1, 10);
            s.PayrolCalc = Strings.Mid(Text(row["mf1"]), 163, 1);
            s.ItemCodeAutoGenerate = Strings.Mid(Text(row["mf1"]), 164, 1);
            s.ServerItemBalance = Strings.Mid(Text(row["mf1"]), 165, 1);
            s.ServerLedgerBalance = Strings.Mid(Text(row["mf1"]), 166, 1);
            s.AskAdmissionFormatPrint = Strings.Mid(Text(row["mf1"]), 167, 1);
            s.SmsSchoolAdmission = Strings.Mid(Text(row["mf1"]), 168, 1);
            s.SmsReceipt = Strings.Mid(Text(row["mf1"]), 169, 1);
            s.SmsPayment = Strings.Mid(Text(row["mf1"]), 170, 1);
            s.SalInExAccount = Strings.Mid(Text(row["mf1"]), 171, 1);
            s.PurInExAccount = Strings.Mid(Text(row["mf1"]), 172, 1);
            s.SmsCrmEntry = Strings.Mid(Text(row["mf1"]), 173, 1);
            // DateFormat takes characters 174–183 untrimmed, so a shorter format keeps its
            // trailing spaces. AskRateABC resumes at 184.
            s.DateFormat = Strings.Mid(Text(row["mf1"]), 174, 10);
            s.AskRateABC = Strings.Mid(Text(row["mf1"]), 184, 1);
            s.AskExtraItemDetail = Strings.Mid(Text(row["mf1"]), 185, 1);
            s.OpticalPowerMatrix = Strings.Mid(Text(row["mf1"]), 186, 1);
            // The fallback applies only when the text has zero length. A font name made of spaces
            // is kept as it is, while a blank lFont becomes "Courier New".
            s.FontLedger = Cat(row["lFont"]);
            if (s.FontLedger.Length == 0)
            {
                s.FontLedger = "Courier New";
            }
            // Same rule for the item font: only an empty iFont gets "Courier New".
            s.FontItem = Cat(row["iFont"]);
            if (s.FontItem.Length == 0)
            {
                s.FontItem = "Courier New";
            }
            s.SchoolOutStanding = Strings.Mid(Text(row["mf1"]), 187, 1);
            s.AccSereis_Rec = Strings.Mid(Text(row["mf1"]), 188, 1);
            s.AccSereis_Pay = Strings.Mid(Text(row["mf1"]), 189, 1);
            s.AccSereis_Jour = Strings.Mid(Text(row["mf1"]), 190, 1);
            s.AccSereis_Cont = Strings.Mid(Text(row["mf1"]), 191, 1);
            s.AccSereis_Debt = Strings.Mid(Text(row["mf1"]), 192, 1);
            s.AccSereis_Cred = Strings.Mid(Text(row["mf1"]), 193, 1);
            s.AccSereis_Sale = Strings.Mid(Text(row["mf1"]), 194, 1);
            s.AccSereis_Purc = Strings.Mid(Text(row["mf1"]), 195, 1);
            s.AccSereis_Tds = Strings.Mid(Text(row["mf1"]), 196, 1);
            s.AccSereis_Int = Strings.Mid(Text(row["mf1"]), 197, 1);
            s.Series_Job = Strings.Mid(Text(row["mf1"]), 198, 1);
            s.JobImportReq = Strings.Mid(Text(row["mf1"]), 199, 1);
            s.JobExportReq = Strings.Mid(Text(row["mf1"]), 200, 1);
            s.ItemRepeatIndication = Strings.Mid(Text(row["mf1"]), 201, 1);
            s.AskJobFormat = Strings.Mid(Text(row["mf1"]), 202, 1);
            s.MemberDirectoryReq = Strings.Mid(Text(row["mf1"]), 203, 1);
            s.StockMinimumIndicate = Strings.Mid(Text(row["mf1"]), 204, 1);
            s.StockMaximumIndicate = Strings.Mid(Text(row["mf1"]), 205, 1);
            s.BatchSelectionAllOne = Strings.Mid(Text(row["mf1"]), 206, 1);
            s.MaintainStockItems = Strings.Mid(Text(row["mf1"]), 207, 1);
            s.SmsResponceMessage = Strings.Mid(Text(row["mf1"]), 208, 1);
            s.AskExtraItemDetailAt = Strings.Mid(Text(row["mf1"]), 209, 1);
            s.AskExtraItemDetailCopyBarcode = Strings.Mid(Text(row["mf1"]), 210, 1);
            s.AutoSelectBatch = Strings.Mid(Text(row["mf1"]), 211, 1);
            // These widths are copied as text, whatever is stored. Unlike taxW and packingW
            // further down, they do not go through Val, so non-numeric text stays as it is.
            s.WidthCodeInTransaction = Conversions.ToString(row["codeW"]);
            s.WidthBatchInTransaction = Conversions.ToString(row["batchW"]);
            s.WidthQty1InTransaction = Conversions.ToString(row["qtyW1"]);
            s.WidthQtyInTransaction = Conversions.ToString(row["qtyW"]);
            s.WidthQtyFInTransaction = Conversions.ToString(row["qtyFW"]);
            s.WidthRateInTransaction = Conversions.ToString(row["rateW"]);
            s.WidthAmountInTransaction = Conversions.ToString(row["amtW"]);
            s.LedgerCodeInSingleEntry = Strings.Mid(Text(row["mf1"]), 212, 1);
            s.WaitOnDateInSingleEntry = Strings.Mid(Text(row["mf1"]), 213, 1);
            s.CrDiscountInSingleEntry = Strings.Mid(Text(row["mf1"]), 214, 1);
            s.DrDiscountInSingleEntry = Strings.Mid(Text(row["mf1"]), 215, 1);
            s.WidthDebit = Conversions.ToString(row["debitW"]);
            s.WidthCredit = Conversions.ToString(row["creditW"]);
            s.CrDrAskInSingleEntry = Strings.Mid(Text(row["mf1"]), 216, 1);
            s.RemarkInSingleEntry = Strings.Mid(Text(row["mf1"]), 217, 1);
            s.SalManInSingleEntry = Strings.Mid(Text(row["mf1"]), 218, 1);
            s.OptMatrixDeleteAndInsert = Strings.Mid(Text(row["mf1"]), 219, 1);
            s.BatchSyncsToServer = Strings.Mid(Text(row["mf1"]), 220, 1);
            s.SchoolAcGroup = Strings.Mid(Text(row["mf1"]), 221, 1);
            s.SchoolLikeCollege = Strings.Mid(Text(row["mf1"]), 222, 1);
            s.VoucherNoOnEntryNo = Strings.Mid(Text(row["mf1"]), 223, 1);
            s.DecimalSales = Strings.Mid(Text(row["mf1"]), 224, 1);
            s.DecimalPurchase = Strings.Mid(Text(row["mf1"]), 225, 1);
            s.DecimalIssues = Strings.Mid(Text(row["mf1"]), 226, 1);
            s.DecimalReceives = Strings.Mid(Text(row["mf1"]), 227, 1);
            s.DuplicateInSingleEntry = Strings.Mid(Text(row["mf1"]), 228, 1);
            s.LedgerCodeInLedger = Strings.Mid(Text(row["mf1"]), 229, 1);
            s.GroupOfAccounts = Strings.Mid(Text(row["mf1"]), 230, 1);
            s.GroupOfAccountsWiseChallan = Strings.Mid(Text(row["mf1"]), 231, 1);
            s.OrderNoInJobCard = Strings.Mid(Text(row["mf1"]), 232, 1);
            s.SalManHeading = Strings.Mid(Text(row["sman"]), 1, 10);
            s.ExciseOnMrpOrRate = Strings.Mid(Text(row["mf1"]), 233, 1);
            s.ExciseBeforeAfterVat = Strings.Mid(Text(row["mf1"]), 234, 1);
            s.AutoDiffBillorChallan = Strings.Mid(Text(row["mf1"]), 235, 1);
            s.AutoDiffrentBillPrint = Strings.Mid(Text(row["mf1"]), 236, 1);
            // mf8 is the second packed flag string. Its reads cover positions 1 through 229 with
            // no gaps, with two-character runs at 51, 72, 94 and 96 and a three-character run at
            // 89.
            s.BillEntryDateAutoManual = Strings.Mid(Text(row["mf8"]), 1, 1);
            s.PurchaseOrderGodwonWise = Strings.Mid(Text(row["mf8"]), 2, 1);
            // WidthTransactionForm copies tranW whole. In row 2 the same column, passed through
            // Val, becomes HowManyItemsInSales.
            s.WidthTransactionForm = Conversions.ToString(row["tranW"]);
            s.StockReceiveDate = Strings.Mid(Text(row["mf8"]), 3, 1);
            s.AreaWiseRestaurentBilling = Strings.Mid(Text(row["mf8"]), 4, 1);
            s.ConversionFromBatch = Strings.Mid(Text(row["mf8"]), 5, 1);
            s.BarcodeReadasDLL = Strings.Mid(Text(row["mf8"]), 6, 1);
            s.NegativeCashAllowed = Strings.Mid(Text(row["mf8"]), 7, 1);
            s.VoucherGreater20Allowed = Strings.Mid(Text(row["mf8"]), 8, 1);
            s.AskItemWiseBatch = Strings.Mid(Text(row["mf8"]), 9, 1);
            s.AccVchAskReceipt = Strings.Mid(Text(row["mf8"]), 10, 1);
            s.AccVchAskPayment = Strings.Mid(Text(row["mf8"]), 11, 1);
            s.AccVchAskJournal = Strings.Mid(Text(row["mf8"]), 12, 1);
            s.StoreItemWise_AutoSelection = Strings.Mid(Text(row["mf8"]), 13, 1);
            s.StoreItemWise_OtherAccount = Strings.Mid(Text(row["mf8"]), 14, 1);
            s.StoreItemWise_StoreCode = Strings.Mid(Text(row["mf8"]), 15, 1);
            s.ImageCategarytoServer = Strings.Mid(Text(row["mf8"]), 16, 1);
            s.SmsEngine = Strings.Mid(Text(row["mf8"]), 17, 1);
            s.KitchenDisplayNameHindi = Strings.Mid(Text(row["mf8"]), 18, 1);
            s.FreezeAmount = Strings.Mid(Text(row["mf8"]), 19, 1);
            s.RoundOffSalesIssue = Strings.Mid(Text(row["mf8"]), 20, 1);
            s.RoundOffPurchRec = Strings.Mid(Text(row["mf8"]), 21, 1);
            // NumtoAlpha and the three currency texts further down each keep up to 20 characters
            // of their own column.
            s.NumtoAlpha = Strings.Mid(Text(row["numAlpha"]), 1, 20);
            s.PayrollRequiredHighLevel = Strings.Mid(Text(row["mf8"]), 22, 1);
            s.ExtraQtySplitIfRateOnQtyBases = Strings.Mid(Text(row["mf8"]), 23, 1);
            s.FreeQtyValueInVolumeDiscount = Strings.Mid(Text(row["mf8"]), 24, 1);
            s.OtherAddLess1Per = Strings.Mid(Text(row["mf8"]), 25, 1);
            s.OtherAddLess2Per = Strings.Mid(Text(row["mf8"]), 26, 1);
            s.OtherAddLess3Per = Strings.Mid(Text(row["mf8"]), 27, 1);
            s.OtherAddLess1PerBeforeAfter = Strings.Mid(Text(row["mf8"]), 28, 1);
            s.OtherAddLess2PerBeforeAfter = Strings.Mid(Text(row["mf8"]), 29, 1);
            s.OtherAddLess3PerBeforeAfter = Strings.Mid(Text(row["mf8"]), 30, 1);
            s.AutoImportAutomation = Strings.Mid(Text(row["mf8"]), 31, 1);
            s.ProductKeyGenerate = Strings.Mid(Text(row["mf8"]), 32, 1);
            s.MobileNoChangeNotAllowd = Strings.Mid(Text(row["mf8"]), 33, 1);
            s.OnEnterKeyInBillGoToSave = Strings.Mid(Text(row["mf8"]), 34, 1);
            s.CustomerDetailInReceive = Strings.Mid(Text(row["mf8"]), 35, 1);
            s.DuplicateIMEIallow = Strings.Mid(Text(row["mf8"]), 36, 1);
            s.SearchPaternItem = Strings.Mid(Text(row["mf8"]), 37, 1);
            s.SearchPaternLedger = Strings.Mid(Text(row["mf8"]), 38, 1);
            s.ExciseRound = Strings.Mid(Text(row["mf8"]), 39, 1);
            s.PurFullTaxRate = Strings.Mid(Text(row["mf8"]), 40, 1);
            s.SaleMarginOn = Strings.Mid(Text(row["mf8"]), 41, 1);
            s.PrintPurchase = Strings.Mid(Text(row["mf8"]), 42, 1);
            s.RateChangeSaveFocus = Strings.Mid(Text(row["mf8"]), 43, 1);
            s.TransactionExtraDetailAsk = Strings.Mid(Text(row["mf8"]), 44, 1);
            s.CurrencySymbol = Strings.Mid(Text(row["mf8"]), 45, 1);
            s.CurrencyName = Strings.Mid(Text(row["currencyN"]), 1, 20);
            s.CurrencySubName = Strings.Mid(Text(row["currencySn"]), 1, 20);
            s.CurrencyPreFix = Strings.Mid(Text(row["currencyPf"]), 1, 20);
            s.SerialColumn = Strings.Mid(Text(row["mf8"]), 46, 1);
            s.OtherIssueInAccounts = Strings.Mid(Text(row["mf8"]), 47, 1);
            s.OtherReceiveInAccounts = Strings.Mid(Text(row["mf8"]), 48, 1);
            s.OtherCashVoucher = Strings.Mid(Text(row["mf8"]), 49, 1);
            s.FindSamePowerRequired = Strings.Mid(Text(row["mf8"]), 50, 1);
            // FindSamePowerWithinDays takes characters 51–52 as text, and FindSamePowerPlaySound
            // resumes at 53.
            s.FindSamePowerWithinDays = Strings.Mid(Text(row["mf8"]), 51, 2);
            s.FindSamePowerPlaySound = Strings.Mid(Text(row["mf8"]), 53, 1);
            s.BarcodeDuplicateInItem = Strings.Mid(Text(row["mf8"]), 54, 1);
            s.EcessOnGross = Strings.Mid(Text(row["mf8"]), 55, 1);
            s.HEcessOnGross = Strings.Mid(Text(row["mf8"]), 56, 1);
            s.BagWeightInTransaction = Strings.Mid(Text(row["mf8"]), 57, 1);
            s.SalesManInLoop = Strings.Mid(Text(row["mf8"]), 58, 1);
            s.MarginColumnInReceive = Strings.Mid(Text(row["mf8"]), 59, 1);
            s.MarginColumnFormula = Strings.Mid(Text(row["mf8"]), 60, 1);
            s.StatusforPurchase = Strings.Mid(Text(row["mf8"]), 61, 1);
            s.ExciseInclusiveExclusive = Strings.Mid(Text(row["mf8"]), 62, 1);
            s.SaleBillPrint2Time = Strings.Mid(Text(row["mf8"]), 63, 1);
            s.SaleChallanPrint2Time = Strings.Mid(Text(row["mf8"]), 64, 1);
            s.KitchenDisplayFor = Strings.Mid(Text(row["mf8"]), 65, 1);
            s.ChallanWithoutRate = Strings.Mid(Text(row["mf8"]), 66, 1);
            s.OutstandingVaribale = Strings.Mid(Text(row["mf8"]), 67, 1);
            s.QtyInLedger = Strings.Mid(Text(row["mf8"]), 68, 1);
            s.QtyInVoucherEntry = Strings.Mid(Text(row["mf8"]), 69, 1);
            s.MachineReading = Strings.Mid(Text(row["mf8"]), 70, 1);
            s.AutoSynctoServer = Strings.Mid(Text(row["mf8"]), 71, 1);
            // AutoSynctoServerInTime takes characters 72–73, and DailySalesSMS resumes at 74.
            s.AutoSynctoServerInTime = Strings.Mid(Text(row["mf8"]), 72, 2);
            s.DailySalesSMS = Strings.Mid(Text(row["mf8"]), 74, 1);
            s.DailySalesSMStime = Strings.Mid(Text(row["mf8"]), 75, 1);
            s.TransactionInLoop = Strings.Mid(Text(row["mf8"]), 76, 1);
            s.FormatFromSeriesSALE = Strings.Mid(Text(row["mf8"]), 77, 1);
            s.InvoiceNoBases = Strings.Mid(Text(row["mf8"]), 78, 1);
            s.ProfitDontCalCostZero = Strings.Mid(Text(row["mf8"]), 79, 1);
            s.TokenBases = Strings.Mid(Text(row["mf8"]), 80, 1);
            s.CustomerInRetail = Strings.Mid(Text(row["mf8"]), 81, 1);
            s.SmsInPUC = Strings.Mid(Text(row["mf8"]), 82, 1);
            s.SubjectInAdmission = Strings.Mid(Text(row["mf8"]), 83, 1);
            s.WidthNumberModifyTran = Conversions.ToString(row["mtranVcnW"]);
            s.PrintSales = Strings.Mid(Text(row["mf8"]), 84, 1);
            s.RateZeroInTransaction = Strings.Mid(Text(row["mf8"]), 85, 1);
            s.SmsforReadyOrder = Strings.Mid(Text(row["mf8"]), 86, 1);
            s.SmsforDeleveryOrder = Strings.Mid(Text(row["mf8"]), 87, 1);
            s.MultiFirmBilling = Strings.Mid(Text(row["mf8"]), 88, 1);
            // MultiFirmBillingCode takes three characters, 89–91, and the next flag is read at 92.
            s.MultiFirmBillingCode = Strings.Mid(Text(row["mf8"]), 89, 3);
            s.MultiUnitBillingIn_Purchase = Strings.Mid(Text(row["mf8"]), 92, 1);
            s.IpdDirectOrFromOpd = Strings.Mid(Text(row["mf8"]), 93, 1);
            // OpdAmount takes characters 94–95 and IpdAmount 96–97, both kept as text.
            s.OpdAmount = Strings.Mid(Text(row["mf8"]), 94, 2);
            s.IpdAmount = Strings.Mid(Text(row["mf8"]), 96, 2);
            s.OpdDirectSave = Strings.Mid(Text(row["mf8"]), 98, 1);
            s.ShowStockInSecondUnitIfConv = Strings.Mid(Text(row["mf8"]), 99, 1);
            s.TaxColumnInSales = Strings.Mid(Text(row["mf8"]), 100, 1);
            s.TaxColumnInPurchase = Strings.Mid(Text(row["mf8"]), 101, 1);
            s.PackingColumnInSales = Strings.Mid(Text(row["mf8"]), 102, 1);
            s.PackingColumnInPurchase = Strings.Mid(Text(row["mf8"]), 103, 1);
            // Val reads the leading number and gives 0 for blank or non-numeric text, so these two
            // widths never throw. For example, "40" gives "40", "" gives "0" and "12px" gives
            // "12".
            s.WidthTaxInTransaction = Conversions.ToString(Conversion.Val(Cat(row["taxW"])));
            s.WidthPackingInTransaction = Conversions.ToString(Conversion.Val(Cat(row["packingW"])));
            s.DecimalDiscountSales = Strings.Mid(Text(row["mf8"]), 104, 1);
            s.DecimalDiscountPurchase = Strings.Mid(Text(row["mf8"]), 105, 1);
            s.ImportSaleAmul_ImportKeySale = Strings.Mid(Text(row["mf8"]), 106, 1);
            s.SaleReturnToPurchaseRate = Strings.Mid(Text(row["mf8"]), 107, 1);
            s.ItemRemarkInLedger = Strings.Mid(Text(row["mf8"]), 108, 1);
            s.CRMasConsignee = Strings.Mid(Text(row["mf8"]), 109, 1);
            s.LinesInLedgerForm = Strings.Mid(Text(row["mf8"]), 110, 1);
            s.LinesInItemForm = Strings.Mid(Text(row["mf8"]), 111, 1);
            s.SeprateGroupCodeAsPrinterPort = Strings.Mid(Text(row["mf8"]), 112, 1);
            s.MultiAdjustmentCashReceived = Strings.Mid(Text(row["mf8"]), 113, 1);
            s.SaveRatesGroupWise = Strings.Mid(Text(row["mf8"]), 114, 1);
            s.OtherIssueNotInLogBook = Strings.Mid(Text(row["mf8"]), 115, 1);
            s.ItemDiscount1AsInclusive = Strings.Mid(Text(row["mf8"]), 116, 1);
            s.ItemDiscount2AsInclusive = Strings.Mid(Text(row["mf8"]), 117, 1);
            s.ChangeSaleRateAtTheTimeOfPurchase = Strings.Mid(Text(row["mf8"]), 118, 1);
            s.ChangeSaleRateOnBases_WhichRate = Strings.Mid(Text(row["mf8"]), 119, 1);
            s.LedgerBalanceInLedgerWindow = Strings.Mid(Text(row["mf8"]), 120, 1);
            s.ChangeSaleRateOpenBatchWindow = Strings.Mid(Text(row["mf8"]), 121, 1);
            s.MarginColumnInSales = Strings.Mid(Text(row["mf8"]), 122, 1);
            s.GstMigration = Strings.Mid(Text(row["mf8"]), 123, 1);
            s.GstApply = Strings.Mid(Text(row["mf8"]), 124, 1);
            s.GstWithoutHSN = Strings.Mid(Text(row["mf8"]), 125, 1);
            s.ShowTypeInGST = Strings.Mid(Text(row["mf8"]), 126, 1);
            s.ExciseItemWise = Strings.Mid(Text(row["mf8"]), 127, 1);
            s.ExtraChargeTax = Strings.Mid(Text(row["mf8"]), 128, 1);
            s.ExtraChargeTaxSeperateAccount = Strings.Mid(Text(row["mf8"]), 129, 1);
            s.PointCalculationRequired = Strings.Mid(Text(row["mf8"]), 130, 1);
            s.ImportSalesImportRate = Strings.Mid(Text(row["mf8"]), 131, 1);
            s.StatusfromSeries = Strings.Mid(Text(row["mf8"]), 132, 1);
            s.GSTcompositionSystem = Strings.Mid(Text(row["mf8"]), 133, 1);
            s.LotOnNumberDateBasis = Strings.Mid(Text(row["mf8"]), 134, 1);
            s.LotListAsPerPartyCode = Strings.Mid(Text(row["mf8"]), 135, 1);
            s.MultiQuantityOnConversionBase = Strings.Mid(Text(row["mf8"]), 136, 1);
            s.ItemsDiscontinueInStockStatus = Strings.Mid(Text(row["mf8"]), 137, 1);
            s.EmailAutoSendInvoice = Strings.Mid(Text(row["mf8"]), 138, 1);
            s.KillDataTransferToHO = Strings.Mid(Text(row["mf8"]), 139, 1);
            s.PurchaseAndCostFromBills = Strings.Mid(Text(row["mf8"]), 140, 1);
            s.ItemLedgerInGroupedFormat = Strings.Mid(Text(row["mf8"]), 141, 1);
            s.JobRateOnPowerBase = Strings.Mid(Text(row["mf8"]), 142, 1);
            s.JobBlankBaseRequired = Strings.Mid(Text(row["mf8"]), 143, 1);
            s.JobIndexRequired = Strings.Mid(Text(row["mf8"]), 144, 1);
            s.ItemWiseExpensesAsk = Strings.Mid(Text(row["mf8"]), 145, 1);
            s.ItemWiseExpensesAskType = Strings.Mid(Text(row["mf8"]), 146, 1);
            s.PetrolPumpSlipNoInLedger = Strings.Mid(Text(row["mf8"]), 147, 1);
            s.PetrolPumpKMInLedger = Strings.Mid(Text(row["mf8"]), 148, 1);
            s.SizeStockMRPwise = Strings.Mid(Text(row["mf8"]), 149, 1);
            s.ShowMRPwithItemInTransaction = Strings.Mid(Text(row["mf8"]), 150, 1);
            s.OutstandigNewRef = Strings.Mid(Text(row["mf8"]), 151, 1);
            s.SmsUnicode = Strings.Mid(Text(row["mf8"]), 152, 1);
            s.FCMNotificationToCustomer = Strings.Mid(Text(row["mf8"]), 153, 1);
            s.FCMNotificationToOwner = Strings.Mid(Text(row["mf8"]), 154, 1);
            s.PackingFromBatch = Strings.Mid(Text(row["mf8"]), 155, 1);
            s.OrderNoInOutstanding = Strings.Mid(Text(row["mf8"]), 156, 1);
            s.TaxOnMargin = Strings.Mid(Text(row["mf8"]), 157, 1);
            s.BarcodeSecond = Strings.Mid(Text(row["mf8"]), 158, 1);
            s.WeldaLioDiscountType = Strings.Mid(Text(row["mf8"]), 159, 1);
            s.VatWithGST = Strings.Mid(Text(row["mf8"]), 160, 1);
            s.RetailBillingChallanWaitSalesMan = Strings.Mid(Text(row["mf8"]), 161, 1);
            s.RetailBillingChallanWaitCustomer = Strings.Mid(Text(row["mf8"]), 162, 1);
            s.RetailBillingBillWaitSalesMan = Strings.Mid(Text(row["mf8"]), 163, 1);
            s.RetailBillingBillWaitCustomer = Strings.Mid(Text(row["mf8"]), 164, 1);
            s.CustomerAskOnSavingBill = Strings.Mid(Text(row["mf8"]), 165, 1);
            s.WhatsAppCompanyInfo = Strings.Mid(Text(row["mf8"]), 166, 1);
            s.LessBillSystemRequired = Strings.Mid(Text(row["mf8"]), 167, 1);
            s.SalManInJob = Strings.Mid(Text(row["mf8"]), 168, 1);
            s.AutoImportAndSaveOnServerAccounts = Strings.Mid(Text(row["mf8"]), 169, 1);
            s.AutoGenerateDifferentBillsQtyWise = Strings.Mid(Text(row["mf8"]), 170, 1);
            s.AutoImportAndSaveOnServerInventory = Strings.Mid(Text(row["mf8"]), 171, 1);
            s.CustomerMobileInPOSBilling = Strings.Mid(Text(row["mf8"]), 172, 1);
            s.EyeWithPowerInBillingOptical = Strings.Mid(Text(row["mf8"]), 173, 1);
            s.SendSmsAutoResaving = Strings.Mid(Text(row["mf8"]), 174, 1);
            s.CustomerNameMobileShowInAppSales = Strings.Mid(Text(row["mf8"]), 175, 1);
            s.GSTcompositionPurchase = Strings.Mid(Text(row["mf8"]), 176, 1);
            s.ExportSalesZalleTec = Strings.Mid(Text(row["mf8"]), 177, 1);
            s.ItemDiscountShowInPOS = Strings.Mid(Text(row["mf8"]), 178, 1);
            s.ShoeDistributorsWorking = Strings.Mid(Text(row["mf8"]), 179, 1);
            s.OtherAddLess1Negative = Strings.Mid(Text(row["mf8"]), 180, 1);
            s.OtherAddLess2Negative = Strings.Mid(Text(row["mf8"]), 181, 1);
            s.OtherAddLess3Negative = Strings.Mid(Text(row["mf8"]), 182, 1);
            s.SizeFromSizeMaster = Strings.Mid(Text(row["mf8"]), 183, 1);
            s.ColorFromColorMaster = Strings.Mid(Text(row["mf8"]), 184, 1);
            s.BestBeforeDayMonthItemWise = Strings.Mid(Text(row["mf8"]), 185, 1);
            s.BestBeforeDayMonth = Strings.Mid(Text(row["mf8"]), 186, 1);
            s.ExpiryInDateFormat = Strings.Mid(Text(row["mf8"]), 187, 1);
            s.MfdInDateFormat = Strings.Mid(Text(row["mf8"]), 188, 1);
            s.BatchIsBlankNotAllowed = Strings.Mid(Text(row["mf8"]), 189, 1);
            s.DontImportRateTax = Strings.Mid(Text(row["mf8"]), 190, 1);
            s.AutoGenerateRatesForBatch = Strings.Mid(Text(row["mf8"]), 191, 1);
            s.SendSmsUsingWhatsApp = Strings.Mid(Text(row["mf8"]), 192, 1);
            s.WhatsAppUsingWebOrDesktop = Strings.Mid(Text(row["mf8"]), 193, 1);
            s.Tcs50LACKS = Strings.Mid(Text(row["mf8"]), 194, 1);
            s.GroupBeforeItemListInJob = Strings.Mid(Text(row["mf8"]), 195, 1);
            s.SuppManufInJob = Strings.Mid(Text(row["mf8"]), 196, 1);
            s.DriverMobileInSale = Strings.Mid(Text(row["mf8"]), 197, 1);
            s.PageUpKeyToDateBillto = Strings.Mid(Text(row["mf8"]), 198, 1);
            s.EInvoiceRequired = Strings.Mid(Text(row["mf8"]), 199, 1);
            s.CreateLedgerInCommonDatabase = Strings.Mid(Text(row["mf8"]), 200, 1);
            s.CarryLedgerBalances = Strings.Mid(Text(row["mf8"]), 201, 1);
            s.CarryItemBalances = Strings.Mid(Text(row["mf8"]), 202, 1);
            s.UploadSalesToWovvTech = Strings.Mid(Text(row["mf8"]), 203, 1);
            s.WineStoreDutiesCalculationInPurchase = Strings.Mid(Text(row["mf8"]), 204, 1);
            s.WhatsAppUsing3PartyApp = Strings.Mid(Text(row["mf8"]), 205, 1);
            s.AutoGst12To5forLess1000 = Strings.Mid(Text(row["mf8"]), 206, 1);
            s.WhatsAppToBillToShippedToAuto = Strings.Mid(Text(row["mf8"]), 207, 1);
            s.WhatsAppWithMessage = Strings.Mid(Text(row["mf8"]), 208, 1);
            s.WhatsAppWithMessageOfBill = Strings.Mid(Text(row["mf8"]), 209, 1);
            s.DecimalGSTper = Strings.Mid(Text(row["mf8"]), 210, 1);
            s.TaxOnFreeQty = Strings.Mid(Text(row["mf8"]), 211, 1);
            s.MinimumOrderFromMasterOrBatch = Strings.Mid(Text(row["mf8"]), 212, 1);
            s.NotificationToSalesMan = Strings.Mid(Text(row["mf8"]), 213, 1);
            s.NotificationOfKOT_to_Kitchen = Strings.Mid(Text(row["mf8"]), 214, 1);
            s.AdvanceFromJobDateorBillDate = Strings.Mid(Text(row["mf8"]), 215, 1);
            s.ReportAmountBeforeAfterTax = Strings.Mid(Text(row["mf8"]), 216, 1);
            s.OtpInCreditBill = Strings.Mid(Text(row["mf8"]), 217, 1);
            s.WISUploadImport = Strings.Mid(Text(row["mf8"]), 218, 1);
            s.WISImportPendingAllowed = Strings.Mid(Text(row["mf8"]), 219, 1);
            s.FixedBatchForWineStore = Strings.Mid(Text(row["mf8"]), 220, 1);
            s.WISUploadImport_ForSalesOrOtherIsse = Strings.Mid(Text(row["mf8"]), 221, 1);
            s.SalesManLedgerOnApp = Strings.Mid(Text(row["mf8"]), 222, 1);
            s.OrderNotification = Strings.Mid(Text(row["mf8"]), 223, 1);
            s.MetreReadingDailyOrShifts = Strings.Mid(Text(row["mf8"]), 224, 1);
            s.BranchAccountsInOthers = Strings.Mid(Text(row["mf8"]), 225, 1);
            s.CustomerMobileFirst = Strings.Mid(Text(row["mf8"]), 226, 1);
            s.TaxColumnInPOSBilling = Strings.Mid(Text(row["mf8"]), 227, 1);
            s.TokenCashBillPOSBilling = Strings.Mid(Text(row["mf8"]), 228, 1);
            // The last mf8 read is position 229; any characters after it are not read.
            s.PurchaseCostWithGST = Strings.Mid(Text(row["mf8"]), 229, 1);
        }

        /// <summary>
        /// Runs only if row 1 finished without a conversion error, because both share the single
        /// try in LoadSetups. None of the members set here are set by ReadRow1, so row 2 adds to
        /// row 1's values rather than overwriting them.
        /// </summary>
        private static void ReadRow2(Settings s, DataRow row)
        {
            // Row 2 reuses the columns with other meanings: pwdkiler holds the GST start date, mf6
            // and mf7 the point values, misc17 and misc18 the PDF and freeze settings, tranW the
            // sales item limit and footi1 the shop code.
            s.GstApplyFromDate = Strings.Mid(Text(row["pwdkiler"]), 1, 10);
            // Val followed by ToString never throws: "100" gives "100", and a blank or non-numeric
            // value gives "0". PointToAmountRate below follows the same rule.
            s.PointCalculateOnAmount = Conversions.ToString(Conversion.Val(Cat(row["mf6"])));
            s.PointToAmountRate = Conversions.ToString(Conversion.Val(Cat(row["mf7"])));
            // Both values are trimmed, so a value made only of spaces becomes "".
            s.PrintToPDF = Strings.Trim(Cat(row["misc17"]));
            s.FreezeSalesPurchase = Strings.Trim(Cat(row["misc18"]));
            // Text that is no date, empty included, gives DateTime.MinValue; a date is read in the
            // current culture.
            if (Information.IsDate(s.FreezeSalesPurchase))
            {
                // FreezeSalesPurchase keeps the trimmed text and FreezeSalesPurchaseDate holds its
                // parsed form, so the two stay in step.
                s.FreezeSalesPurchaseDate = Convert.ToDateTime(s.FreezeSalesPurchase);
            }
            else
            {
                s.FreezeSalesPurchaseDate = DateTime.MinValue;
            }
            // A zero, empty or non-numeric tranW gives the default of 999.
            if (Conversion.Val(Cat(row["tranW"])) > 0)
            {
                // Only a value above zero is kept: "50" gives "50", while "-3", "0" and "" all
                // fall through to "999".
                s.HowManyItemsInSales = Conversions.ToString(Conversion.Val(Cat(row["tranW"])));
            }
            else
            {
                s.HowManyItemsInSales = "999";
            }
            // ShopCode is row 2's footi1, trimmed. Row 1's footi1 supplies
            // OtherAddLess1_LedgerCode untrimmed.
            s.ShopCode = Strings.Trim(Cat(row["footi1"]));
        }

        /// <summary>
        /// A column read with .ToString: null reads as empty text.
        /// </summary>
        private static string Text(object value)
        {
            // Query stores null columns as DBNull, whose ToString returns "", so Strings.Mid on
            // such a column yields "" rather than failing. A column name missing from the table
            // throws earlier, at row[...].
            return value.ToString();
        }

        /// <summary>
        /// A column joined with String.Empty (VB &amp;): null reads as empty text.
        /// </summary>
        private static string Cat(object value)
        {
            // Used for the footi ledger codes, the fonts and the columns that are later trimmed,
            // length-checked or passed to Val.
            return Conversions.ToString(Operators.ConcatenateObject(value, string.Empty));
        }
    }
}
