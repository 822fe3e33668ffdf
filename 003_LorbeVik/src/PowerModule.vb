' Holds the current user's permission flags and limits in module-level fields and fills them from
' one row of the powers table. PowerLoad first clears every public field through reflection, then
' queries powers by currentuserId over connectionStringLogin. It cuts the pow1 column into
' one-character flags, plus a few multi-character codes, at fixed 1-based positions, and copies
' the first three characters of separate *Day columns into the day-limit fields. After each call
' the fields reflect only the user loaded by that call.
Imports System.Data.OleDb
Module PowerModule
    ''' <summary>
    ''' Filled from the username column and trimmed; appending String.Empty turns a DBNull into an
    ''' empty string before Trim sees it.
    ''' </summary>
    Public pwd_UserMobileNo As String
    ''' <summary>
    ''' Character 60 of pow1.
    ''' </summary>
    Public pwd_MasterVisible As String

    ''' <summary>
    ''' Item, group and category add/edit/delete flags come from pow1 characters 1 to 9 in the order
    ''' declared here, so ItemAdd is character 1 and CatgDelete is character 9.
    ''' </summary>
    Public pwd_ItemAdd As String
    Public pwd_ItemEdit As String
    Public pwd_ItemDelete As String

    Public pwd_GroupAdd As String
    Public pwd_GroupEdit As String
    Public pwd_GroupDelete As String

    Public pwd_CatgAdd As String
    Public pwd_CatgEdit As String
    Public pwd_CatgDelete As String

    ''' <summary>
    ''' Price flags, pow1 characters 10 to 13 in declared order.
    ''' </summary>
    Public pwd_GeneralPrice As String
    Public pwd_DateWisePrice As String
    Public pwd_PartyWisePrice As String
    Public pwd_QtyWisePrice As String

    ''' <summary>
    ''' Ledger add/edit/delete and account-group add/edit take pow1 characters 14 to 18.
    ''' </summary>
    Public pwd_LedgerAdd As String
    Public pwd_LedgerEdit As String
    Public pwd_LedgerDelete As String

    Public pwd_AcGroupAdd As String
    Public pwd_AcGroupEdit As String

    ''' <summary>
    ''' Character 19 is the ledger opening flag and character 20 is the stock opening flag.
    ''' </summary>
    Public pwd_LedgerOpening As String
    Public pwd_StockOpening As String

    ''' <summary>
    ''' Character 61 of pow1.
    ''' </summary>
    Public pwd_TransactionVisible As String

    ''' <summary>
    ''' Sale flags occupy characters 21 to 26: the three New flags first (21 to 23), then the three
    ''' Modify flags (24 to 26).
    ''' </summary>
    Public pwd_SaleBillNew As String
    Public pwd_SaleChallanNew As String
    Public pwd_SaleJobNew As String

    Public pwd_SaleBillModify As String
    Public pwd_SaleChallanModify As String
    Public pwd_SaleJobModify As String

    ''' <summary>
    ''' Purchase bill and challan new/modify are characters 27 to 30, with bill before challan
    ''' within each pair.
    ''' </summary>
    Public pwd_PurchaseBillNew As String
    Public pwd_PurchaseChallanNew As String

    Public pwd_PurchaseBillModify As String
    Public pwd_PurchaseChallanModify As String

    ''' <summary>
    ''' The SR, PR, SRWS and PRWS groups take four characters each, 31 to 46, each in the order
    ''' BillNew, ChallanNew, BillModify, ChallanModify.
    ''' </summary>
    Public pwd_SRBillNew As String
    Public pwd_SRChallanNew As String
    Public pwd_SRBillModify As String
    Public pwd_SRChallanModify As String

    Public pwd_PRBillNew As String
    Public pwd_PRChallanNew As String
    Public pwd_PRBillModify As String
    Public pwd_PRChallanModify As String

    Public pwd_SRWSBillNew As String
    Public pwd_SRWSChallanNew As String
    Public pwd_SRWSBillModify As String
    Public pwd_SRWSChallanModify As String

    Public pwd_PRWSBillNew As String
    Public pwd_PRWSChallanNew As String
    Public pwd_PRWSBillModify As String
    Public pwd_PRWSChallanModify As String

    ''' <summary>
    ''' ReplaceIssueNew and ReplaceIssueModify are characters 47 and 48, but the challan variants
    ''' sit later at 66 and 67. Replace-receive does the same, using 49 and 50 for the bill and 68
    ''' and 69 for the challan.
    ''' </summary>
    Public pwd_ReplaceIssueNew As String
    Public pwd_ReplaceIssueChallanNew As String
    Public pwd_ReplaceIssueModify As String
    Public pwd_ReplaceIssueChallanModify As String

    Public pwd_ReplaceReceiveNew As String
    Public pwd_ReplaceReceiveChallanNew As String
    Public pwd_ReplaceReceiveModify As String
    Public pwd_ReplaceReceiveChallanModify As String

    ''' <summary>
    ''' Other issue/receive and sale/purchase order new/modify flags run from character 51 to 58 in
    ''' declared pairs.
    ''' </summary>
    Public pwd_OtherIssueNew As String
    Public pwd_OtherIssueModify As String

    Public pwd_OtherReceiveNew As String
    Public pwd_OtherReceiveModify As String

    Public pwd_SaleOrderNew As String
    Public pwd_SaleOrderModify As String

    Public pwd_PurchaseOrderNew As String
    Public pwd_PurchaseOrderModify As String

    ''' <summary>
    ''' None of the *UptoDays fields comes from pow1. Each is read from its own column (sbDay,
    ''' scDay, sjDay, pbDay, pcDay) and cut to its first three characters, so a stored "1234"
    ''' becomes "123" and a shorter value is kept whole. They remain strings.
    ''' </summary>
    Public pwd_SaleBillModifyUptoDays As String
    Public pwd_SaleChallanModifyUptoDays As String
    Public pwd_PurchaseBillModifyUptoDays As String
    Public pwd_PurchaseChallanModifyUptoDays As String
    Public pwd_JoblModifyUptoDays As String


    ''' <summary>
    ''' Sale bill and sale challan delete are pow1 characters 62 and 63. The other transaction
    ''' delete flags, from PurchaseBillDelete to PurchaseOrderDelete, are characters 108 to 125 in
    ''' declared order.
    ''' </summary>
    Public pwd_SaleBillDelete As String
    Public pwd_SaleChallaDelete As String
    Public pwd_PurchaseBillDelete As String
    Public pwd_PurchaseChallanDelete As String
    Public pwd_SrBillDelete As String
    Public pwd_SrChallanDelete As String
    Public pwd_PrBillDelete As String
    Public pwd_PrChallanDelete As String
    Public pwd_SrWsBillDelete As String
    Public pwd_SrWsChallanDelete As String
    Public pwd_PrWsBillDelete As String
    Public pwd_PrWsChallanDelete As String
    Public pwd_RpIsBillDelete As String
    Public pwd_RpIsChallanDelete As String
    Public pwd_RpRcBillDelete As String
    Public pwd_RpRcChallanDelete As String
    Public pwd_OtherIssueDelete As String
    Public pwd_OtherReceiveDelete As String

    Public pwd_SaleOrderDelete As String
    Public pwd_PurchaseOrderDelete As String


    ''' <summary>
    ''' Each is read from its own column, such as srbDay, srebDay or ribDay, and keeps at most its
    ''' first three characters.
    ''' </summary>
    Public pwd_SaleRetBillModifyUptoDays As String
    Public pwd_SaleRetChallanModifyUptoDays As String
    Public pwd_SaleRetExpBillModifyUptoDays As String
    Public pwd_SaleRetExpChallanModifyUptoDays As String
    Public pwd_RepIssuBillModifyUptoDays As String
    Public pwd_RepIssuChallanModifyUptoDays As String
    Public pwd_PurchaseRetBillModifyUptoDays As String
    Public pwd_PurchaseRetChallanModifyUptoDays As String
    Public pwd_PurchaseRetExpBillModifyUptoDays As String
    Public pwd_PurchaseRetExpChallanModifyUptoDays As String
    Public pwd_RepRecBillModifyUptoDays As String
    Public pwd_RepRecChallanModifyUptoDays As String

    Public pwd_OtherIssueModifyUptoDays As String
    Public pwd_OtherRecModifyUptoDays As String

    Public pwd_SaleOrderModifyUptoDays As String
    Public pwd_PurchaseOrderModifyUptoDays As String

    ''' <summary>
    ''' Character 77 of pow1, right after the three-character ledger-view period.
    ''' </summary>
    Public pwd_AccountsVisible As String

    ''' <summary>
    ''' For the ten voucher kinds from Receipt to TDSJour, New and Book alternate over characters 78
    ''' to 97, and Days come from the columns recDay to tdsDay. Delete flags run from 98 to 107,
    ''' with TDSJourDelete (106) placed before InterestJourDelete (107), the reverse of their
    ''' New/Book order.
    ''' </summary>
    Public pwd_ReceiptNew As String
    Public pwd_ReceiptBook As String
    Public pwd_ReceiptDays As String
    Public pwd_ReceiptDelete As String

    Public pwd_PaymentNew As String
    Public pwd_PaymentBook As String
    Public pwd_PaymentDays As String
    Public pwd_PaymentDelete As String

    Public pwd_JournalNew As String
    Public pwd_JournalBook As String
    Public pwd_JournalDays As String
    Public pwd_JournalDelete As String

    Public pwd_ContraNew As String
    Public pwd_ContraBook As String
    Public pwd_ContraDays As String
    Public pwd_ContraDelete As String

    Public pwd_DebitNoteNew As String
    Public pwd_DebitNoteBook As String
    Public pwd_DebitNoteDays As String
    Public pwd_DebitNoteDelete As String
    Public pwd_CreditNoteNew As String
    Public pwd_CreditNoteBook As String
    Public pwd_CreditNoteDays As String
    Public pwd_CreditNoteDelete As String
    Public pwd_SalesNew As String
    Public pwd_SalesBook As String
    Public pwd_SalesDays As String
    Public pwd_SalesDelete As String
    Public pwd_PurchaseNew As String
    Public pwd_PurchaseBook As String
    Public pwd_PurchaseDays As String
    Public pwd_PurchaseDelete As String
    Public pwd_InterestJourNew As String
    Public pwd_InterestJourBook As String
    Public pwd_InterestJourDays As String
    Public pwd_InterestJourDelete As String
    Public pwd_TDSJourNew As String
    Public pwd_TDSJourBook As String
    Public pwd_TDSJourDays As String
    Public pwd_TDSJourDelete As String
    ''' <summary>
    ''' Characters 126 and 127 of pow1.
    ''' </summary>
    Public pwd_VoucherNumberEdit As String
    Public pwd_VoucherDateEdit As String

    ''' <summary>
    ''' pwd_InputGSTVoucherNew is read from character 142.
    ''' </summary>
    Public pwd_InputGSTVoucherNew As String
    Public pwd_InputGSTVoucherBook As String
    Public pwd_InputGSTVoucherDays As String
    Public pwd_InputGSTVoucherDelete As String

    Public pwd_LedFrom As Date
    Public pwd_LedTo As Date
    ''' <summary>
    ''' Character 59 of pow1.
    ''' </summary>
    Public pwd_BalSheetViewStyel As String
    ''' <summary>
    ''' Character 64 of pow1.
    ''' </summary>
    Public pwd_LogOffDef As String
    ''' <summary>
    ''' Filled from sstime and ssptime through Val, unlike the string flags.
    ''' </summary>
    Public pwd_LogOff As Double
    ''' <summary>
    ''' Converted from ssptime with Val in the same way as pwd_LogOff, so "15abc" gives 15.
    ''' </summary>
    Public pwd_LogOffPassword As Double
    ''' <summary>
    ''' Character 65 of pow1.
    ''' </summary>
    Public pwd_ChangeIDPass As String

    ''' <summary>
    ''' First character of the godwon column, not of pow1.
    ''' </summary>
    Public pwd_Godwon As String
    ''' <summary>
    ''' Characters 70 and 71 of pow1 hold the user type and desktop flags.
    ''' </summary>
    Public pwd_UserType As String
    Public pwd_Desktop As String
    ''' <summary>
    ''' Character 72 of pow1; pwd_LedgerView below is character 73.
    ''' </summary>
    Public pwd_ShowTransaction As String
    Public pwd_LedgerView As String  ''view in Ledger,Payment Book,Receipt Book 
    ''' <summary>
    ''' Three characters, pow1 74 to 76, which is why the accounts flags begin at 77.
    ''' </summary>
    Public pwd_LedgerViewPeriod As String
    ''' <summary>
    ''' First three characters of the slPrnDays column.
    ''' </summary>
    Public pwd_SalesPrintUptoDays As String
    ''' <summary>
    ''' Characters 128 to 132 in declared order, up to pwd_UserPrintBill.
    ''' </summary>
    Public pwd_BackDateBillingAllowed As String
    Public pwd_EditItemAfterEntry As String
    Public pwd_EditDatesInPUC As String
    Public pwd_UserInLoop As String
    Public pwd_UserPrintBill As String
    ''' <summary>
    ''' Two characters, 133 and 134, which shifts pwd_OnEnterSave to 135 and pwd_BarcodeWaitQty to
    ''' 136.
    ''' </summary>
    Public pwd_UserWiseSeries As String
    Public pwd_OnEnterSave As String
    Public pwd_BarcodeWaitQty As String
    Public pwd_UserWiseCashAccount As String
    ''' <summary>
    ''' Four characters, 138 to 141. With a pow1 only 139 characters long, Mid returns just the two
    ''' characters that exist.
    ''' </summary>
    Public pwd_UserWiseCashAccountCode As String
    ''' <summary>
    ''' Character 143 of pow1.
    ''' </summary>
    Public pwd_UserEditBillEntryDate As String

    ''' <summary>
    ''' Character 144 of pow1.
    ''' </summary>
    Public pwd_UserExportReportInExcel As String
    ''' <summary>
    ''' Character 145 of pow1. If this is empty after loading, PowerLoad replaces it with "0".
    ''' </summary>
    Public pwd_UserForSingleCompany As String
    ''' <summary>
    ''' Two characters, 146 and 147. Set to "00" together with the fallback above.
    ''' </summary>
    Public pwd_UserForSingleCompanyYear As String
    ''' <summary>
    ''' Character 148 of pow1; pwd_PrintAskInERPBilling below is character 149.
    ''' </summary>
    Public pwd_UserCanDecreaseSalesRate As String
    Public pwd_PrintAskInERPBilling As String

    ''' <summary>
    ''' Character 159 of pow1; pwd_LessThan99AsChangeQty below is character 179.
    ''' </summary>
    Public pwd_UserCanDecreaseDiscount As String
    Public pwd_LessThan99AsChangeQty As String



    ''' <summary>
    ''' Reads the current user's powers row and spreads it into the module fields. Every field is
    ''' first put back to Nothing (0 for the numbers), as on a first load, so nothing stays from the
    ''' user loaded before. Any exception is shown and not rethrown, so a failure part way leaves
    ''' every later field at that default. It relies on connectionStringLogin and currentuserId
    ''' being set beforehand.
    ''' </summary>
    Public Sub PowerLoad()
        Dim loginConnection As OleDbConnection
        Dim dbdataadapter As OleDbDataAdapter
        Dim powerds As DataSet

        Dim commandSQL As String
        Dim uniquePR As DataRow
        ' GetFields with no binding flags returns the public fields, which covers every field
        ' declared in this module. SetValue takes Nothing as the target for shared fields, and
        ' assigning Nothing yields null for String, 0 for Double and the default Date.
        For Each powerField In GetType(PowerModule).GetFields()
            powerField.SetValue(Nothing, Nothing)
        Next
        Try
            loginConnection = New OleDbConnection
            loginConnection.ConnectionString = connectionStringLogin
            loginConnection.Open()
            ' OleDb binds ? placeholders by position, so the "@userid" name below is ignored and
            ' only the order of AddWithValue calls matters.
            commandSQL = "Select * from powers where userid=?"
            dbdataadapter = New OleDbDataAdapter(commandSQL, loginConnection)
            dbdataadapter.SelectCommand.Parameters.AddWithValue("@userid", currentuserId)

            powerds = New DataSet
            ' Fill keeps an already open connection open, so Close is needed here; the row is
            ' parsed from the DataSet after the connection is released.
            dbdataadapter.Fill(powerds, "power")
            loginConnection.Close()
            ' With no matching row nothing is assigned and every field keeps the default set above.
            ' With several rows the last one wins.
            For Each uniquePR In powerds.Tables("power").Rows

                pwd_UserMobileNo = Trim(uniquePR("username") & String.Empty)
                ' Mid is 1-based and returns "" when the start lies past the end of pow1. A
                ' 100-character pow1 therefore leaves every flag from position 101 onward as ""
                ' without failing. A DBNull pow1 cannot convert to String and throws into the
                ' Catch, and pwd_UserMobileNo keeps the value assigned just before.
                pwd_ItemAdd = Mid(uniquePR("pow1"), 1, 1)
                pwd_ItemEdit = Mid(uniquePR("pow1"), 2, 1)
                pwd_ItemDelete = Mid(uniquePR("pow1"), 3, 1)
                pwd_GroupAdd = Mid(uniquePR("pow1"), 4, 1)
                pwd_GroupEdit = Mid(uniquePR("pow1"), 5, 1)
                pwd_GroupDelete = Mid(uniquePR("pow1"), 6, 1)
                pwd_CatgAdd = Mid(uniquePR("pow1"), 7, 1)
                pwd_CatgEdit = Mid(uniquePR("pow1"), 8, 1)
                pwd_CatgDelete = Mid(uniquePR("pow1"), 9, 1)
                'price
                pwd_GeneralPrice = Mid(uniquePR("pow1"), 10, 1)
                pwd_DateWisePrice = Mid(uniquePR("pow1"), 11, 1)
                pwd_PartyWisePrice = Mid(uniquePR("pow1"), 12, 1)
                pwd_QtyWisePrice = Mid(uniquePR("pow1"), 13, 1)

                pwd_LedgerAdd = Mid(uniquePR("pow1"), 14, 1)
                pwd_LedgerEdit = Mid(uniquePR("pow1"), 15, 1)
                pwd_LedgerDelete = Mid(uniquePR("pow1"), 16, 1)
                pwd_AcGroupAdd = Mid(uniquePR("pow1"), 17, 1)
                pwd_AcGroupEdit = Mid(uniquePR("pow1"), 18, 1)
                'opening
                pwd_LedgerOpening = Mid(uniquePR("pow1"), 19, 1)
                pwd_StockOpening = Mid(uniquePR("pow1"), 20, 1)

                pwd_SaleBillNew = Mid(uniquePR("pow1"), 21, 1)
                pwd_SaleChallanNew = Mid(uniquePR("pow1"), 22, 1)
                pwd_SaleJobNew = Mid(uniquePR("pow1"), 23, 1)
                pwd_SaleBillModify = Mid(uniquePR("pow1"), 24, 1)
                pwd_SaleChallanModify = Mid(uniquePR("pow1"), 25, 1)
                pwd_SaleJobModify = Mid(uniquePR("pow1"), 26, 1)
                pwd_PurchaseBillNew = Mid(uniquePR("pow1"), 27, 1)
                pwd_PurchaseChallanNew = Mid(uniquePR("pow1"), 28, 1)
                pwd_PurchaseBillModify = Mid(uniquePR("pow1"), 29, 1)
                pwd_PurchaseChallanModify = Mid(uniquePR("pow1"), 30, 1)

                pwd_SRBillNew = Mid(uniquePR("pow1"), 31, 1)
                pwd_SRChallanNew = Mid(uniquePR("pow1"), 32, 1)
                pwd_SRBillModify = Mid(uniquePR("pow1"), 33, 1)
                pwd_SRChallanModify = Mid(uniquePR("pow1"), 34, 1)
                pwd_PRBillNew = Mid(uniquePR("pow1"), 35, 1)
                pwd_PRChallanNew = Mid(uniquePR("pow1"), 36, 1)
                pwd_PRBillModify = Mid(uniquePR("pow1"), 37, 1)
                pwd_PRChallanModify = Mid(uniquePR("pow1"), 38, 1)
                pwd_SRWSBillNew = Mid(uniquePR("pow1"), 39, 1)
                pwd_SRWSChallanNew = Mid(uniquePR("pow1"), 40, 1)
                pwd_SRWSBillModify = Mid(uniquePR("pow1"), 41, 1)
                pwd_SRWSChallanModify = Mid(uniquePR("pow1"), 42, 1)
                pwd_PRWSBillNew = Mid(uniquePR("pow1"), 43, 1)
                pwd_PRWSChallanNew = Mid(uniquePR("pow1"), 44, 1)
                pwd_PRWSBillModify = Mid(uniquePR("pow1"), 45, 1)
                pwd_PRWSChallanModify = Mid(uniquePR("pow1"), 46, 1)
                pwd_ReplaceIssueNew = Mid(uniquePR("pow1"), 47, 1)
                pwd_ReplaceIssueModify = Mid(uniquePR("pow1"), 48, 1)

                pwd_ReplaceReceiveNew = Mid(uniquePR("pow1"), 49, 1)
                pwd_ReplaceReceiveModify = Mid(uniquePR("pow1"), 50, 1)
                pwd_OtherIssueNew = Mid(uniquePR("pow1"), 51, 1)
                pwd_OtherIssueModify = Mid(uniquePR("pow1"), 52, 1)

                pwd_OtherReceiveNew = Mid(uniquePR("pow1"), 53, 1)
                pwd_OtherReceiveModify = Mid(uniquePR("pow1"), 54, 1)
                pwd_SaleOrderNew = Mid(uniquePR("pow1"), 55, 1)
                pwd_SaleOrderModify = Mid(uniquePR("pow1"), 56, 1)

                pwd_PurchaseOrderNew = Mid(uniquePR("pow1"), 57, 1)
                pwd_PurchaseOrderModify = Mid(uniquePR("pow1"), 58, 1)
                ' The day columns go straight into Mid without & String.Empty, so a DBNull in any
                ' of them also throws into the Catch. Fields assigned earlier in the row keep
                ' their values.
                pwd_SaleBillModifyUptoDays = Mid(uniquePR("sbDay"), 1, 3)
                pwd_SaleChallanModifyUptoDays = Mid(uniquePR("scDay"), 1, 3)
                pwd_JoblModifyUptoDays = Mid(uniquePR("sjDay"), 1, 3)
                pwd_PurchaseBillModifyUptoDays = Mid(uniquePR("pbDay"), 1, 3)
                pwd_PurchaseChallanModifyUptoDays = Mid(uniquePR("pcDay"), 1, 3)


                pwd_SaleRetBillModifyUptoDays = Mid(uniquePR("srbDay"), 1, 3)
                pwd_SaleRetChallanModifyUptoDays = Mid(uniquePR("srcDay"), 1, 3)
                pwd_PurchaseRetBillModifyUptoDays = Mid(uniquePR("prbDay"), 1, 3)
                pwd_PurchaseRetChallanModifyUptoDays = Mid(uniquePR("prcDay"), 1, 3)

                pwd_SaleRetExpBillModifyUptoDays = Mid(uniquePR("srebDay"), 1, 3)

                pwd_SaleRetExpChallanModifyUptoDays = Mid(uniquePR("srecDay"), 1, 3)
                pwd_PurchaseRetExpBillModifyUptoDays = Mid(uniquePR("prebDay"), 1, 3)
                pwd_PurchaseRetExpChallanModifyUptoDays = Mid(uniquePR("precDay"), 1, 3)

                pwd_RepIssuBillModifyUptoDays = Mid(uniquePR("ribDay"), 1, 3)
                pwd_RepIssuChallanModifyUptoDays = Mid(uniquePR("ricDay"), 1, 3)
                pwd_RepRecBillModifyUptoDays = Mid(uniquePR("rrbDay"), 1, 3)
                pwd_RepRecChallanModifyUptoDays = Mid(uniquePR("rrcDay"), 1, 3)

                pwd_OtherIssueModifyUptoDays = Mid(uniquePR("oiDay"), 1, 3)
                pwd_OtherRecModifyUptoDays = Mid(uniquePR("orDay"), 1, 3)

                pwd_SaleOrderModifyUptoDays = Mid(uniquePR("soDay"), 1, 3)
                pwd_PurchaseOrderModifyUptoDays = Mid(uniquePR("poDay"), 1, 3)


                pwd_BalSheetViewStyel = Mid(uniquePR("pow1"), 59, 1)
                pwd_MasterVisible = Mid(uniquePR("pow1"), 60, 1)

                pwd_TransactionVisible = Mid(uniquePR("pow1"), 61, 1)
                pwd_SaleBillDelete = Mid(uniquePR("pow1"), 62, 1)
                pwd_SaleChallaDelete = Mid(uniquePR("pow1"), 63, 1)
                pwd_LogOffDef = Mid(uniquePR("pow1"), 64, 1)
                ' Read with Val, so an empty (DBNull) value or one with no leading number gives 0.
                pwd_LogOff = Val(uniquePR("sstime") & String.Empty)
                pwd_LogOffPassword = Val(uniquePR("ssptime") & String.Empty)
                pwd_ChangeIDPass = Mid(uniquePR("pow1"), 65, 1)
                pwd_Godwon = Mid(uniquePR("godwon"), 1, 1)


                pwd_ReplaceIssueChallanNew = Mid(uniquePR("pow1"), 66, 1)
                pwd_ReplaceIssueChallanModify = Mid(uniquePR("pow1"), 67, 1)

                pwd_ReplaceReceiveChallanNew = Mid(uniquePR("pow1"), 68, 1)
                pwd_ReplaceReceiveChallanModify = Mid(uniquePR("pow1"), 69, 1)

                pwd_UserType = Mid(uniquePR("pow1"), 70, 1)
                pwd_Desktop = Mid(uniquePR("pow1"), 71, 1)


                pwd_ShowTransaction = Mid(uniquePR("pow1"), 72, 1)
                pwd_LedgerView = Mid(uniquePR("pow1"), 73, 1)
                ' Three characters starting at 74 (positions 74, 75 and 76), so the next flag is
                ' read at 77.
                pwd_LedgerViewPeriod = Mid(uniquePR("pow1"), 74, 3)

                ''ACCOUNTS
                pwd_AccountsVisible = Mid(uniquePR("pow1"), 77, 1)
                pwd_ReceiptNew = Mid(uniquePR("pow1"), 78, 1)
                pwd_ReceiptBook = Mid(uniquePR("pow1"), 79, 1)
                pwd_PaymentNew = Mid(uniquePR("pow1"), 80, 1)
                pwd_PaymentBook = Mid(uniquePR("pow1"), 81, 1)
                pwd_JournalNew = Mid(uniquePR("pow1"), 82, 1)
                pwd_JournalBook = Mid(uniquePR("pow1"), 83, 1)
                pwd_ContraNew = Mid(uniquePR("pow1"), 84, 1)
                pwd_ContraBook = Mid(uniquePR("pow1"), 85, 1)
                pwd_DebitNoteNew = Mid(uniquePR("pow1"), 86, 1)
                pwd_DebitNoteBook = Mid(uniquePR("pow1"), 87, 1)
                pwd_CreditNoteNew = Mid(uniquePR("pow1"), 88, 1)
                pwd_CreditNoteBook = Mid(uniquePR("pow1"), 89, 1)
                pwd_SalesNew = Mid(uniquePR("pow1"), 90, 1)
                pwd_SalesBook = Mid(uniquePR("pow1"), 91, 1)
                pwd_PurchaseNew = Mid(uniquePR("pow1"), 92, 1)
                pwd_PurchaseBook = Mid(uniquePR("pow1"), 93, 1)
                pwd_InterestJourNew = Mid(uniquePR("pow1"), 94, 1)
                pwd_InterestJourBook = Mid(uniquePR("pow1"), 95, 1)
                pwd_TDSJourNew = Mid(uniquePR("pow1"), 96, 1)
                pwd_TDSJourBook = Mid(uniquePR("pow1"), 97, 1)

                pwd_ReceiptDays = Mid(uniquePR("recDay"), 1, 3)
                pwd_PaymentDays = Mid(uniquePR("payDay"), 1, 3)
                pwd_JournalDays = Mid(uniquePR("jrnDay"), 1, 3)
                pwd_ContraDays = Mid(uniquePR("conDay"), 1, 3)
                pwd_DebitNoteDays = Mid(uniquePR("dbnDay"), 1, 3)
                pwd_CreditNoteDays = Mid(uniquePR("crnDay"), 1, 3)
                pwd_SalesDays = Mid(uniquePR("slaDay"), 1, 3)
                pwd_PurchaseDays = Mid(uniquePR("praDay"), 1, 3)
                pwd_InterestJourDays = Mid(uniquePR("intDay"), 1, 3)
                pwd_TDSJourDays = Mid(uniquePR("tdsDay"), 1, 3)

                pwd_ReceiptDelete = Mid(uniquePR("pow1"), 98, 1)
                pwd_PaymentDelete = Mid(uniquePR("pow1"), 99, 1)
                pwd_JournalDelete = Mid(uniquePR("pow1"), 100, 1)
                pwd_ContraDelete = Mid(uniquePR("pow1"), 101, 1)
                pwd_DebitNoteDelete = Mid(uniquePR("pow1"), 102, 1)
                pwd_CreditNoteDelete = Mid(uniquePR("pow1"), 103, 1)
                pwd_SalesDelete = Mid(uniquePR("pow1"), 104, 1)
                pwd_PurchaseDelete = Mid(uniquePR("pow1"), 105, 1)
                pwd_TDSJourDelete = Mid(uniquePR("pow1"), 106, 1)
                pwd_InterestJourDelete = Mid(uniquePR("pow1"), 107, 1)

                pwd_PurchaseBillDelete = Mid(uniquePR("pow1"), 108, 1)
                pwd_PurchaseChallanDelete = Mid(uniquePR("pow1"), 109, 1)
                pwd_SrBillDelete = Mid(uniquePR("pow1"), 110, 1)
                pwd_SrChallanDelete = Mid(uniquePR("pow1"), 111, 1)
                pwd_PrBillDelete = Mid(uniquePR("pow1"), 112, 1)
                pwd_PrChallanDelete = Mid(uniquePR("pow1"), 113, 1)


                pwd_SrWsBillDelete = Mid(uniquePR("pow1"), 114, 1)
                pwd_SrWsChallanDelete = Mid(uniquePR("pow1"), 115, 1)
                pwd_PrWsBillDelete = Mid(uniquePR("pow1"), 116, 1)
                pwd_PrWsChallanDelete = Mid(uniquePR("pow1"), 117, 1)
                pwd_RpIsBillDelete = Mid(uniquePR("pow1"), 118, 1)
                pwd_RpIsChallanDelete = Mid(uniquePR("pow1"), 119, 1)
                pwd_RpRcBillDelete = Mid(uniquePR("pow1"), 120, 1)
                pwd_RpRcChallanDelete = Mid(uniquePR("pow1"), 121, 1)
                pwd_OtherIssueDelete = Mid(uniquePR("pow1"), 122, 1)
                pwd_OtherReceiveDelete = Mid(uniquePR("pow1"), 123, 1)

                pwd_SaleOrderDelete = Mid(uniquePR("pow1"), 124, 1)
                pwd_PurchaseOrderDelete = Mid(uniquePR("pow1"), 125, 1)
                ''extra
                pwd_VoucherNumberEdit = Mid(uniquePR("pow1"), 126, 1)
                pwd_VoucherDateEdit = Mid(uniquePR("pow1"), 127, 1)
                pwd_SalesPrintUptoDays = Mid(uniquePR("slPrnDays"), 1, 3)

                pwd_BackDateBillingAllowed = Mid(uniquePR("pow1"), 128, 1)
                pwd_EditItemAfterEntry = Mid(uniquePR("pow1"), 129, 1)
                pwd_EditDatesInPUC = Mid(uniquePR("pow1"), 130, 1)
                pwd_UserInLoop = Mid(uniquePR("pow1"), 131, 1)
                pwd_UserPrintBill = Mid(uniquePR("pow1"), 132, 1)
                ' Two characters starting at 133; later reads skip 134 for that reason.
                pwd_UserWiseSeries = Mid(uniquePR("pow1"), 133, 2)
                pwd_OnEnterSave = Mid(uniquePR("pow1"), 135, 1)
                pwd_BarcodeWaitQty = Mid(uniquePR("pow1"), 136, 1)
                pwd_UserWiseCashAccount = Mid(uniquePR("pow1"), 137, 1)
                pwd_UserWiseCashAccountCode = Mid(uniquePR("pow1"), 138, 4)
                pwd_InputGSTVoucherNew = Mid(uniquePR("pow1"), 142, 1)
                pwd_UserEditBillEntryDate = Mid(uniquePR("pow1"), 143, 1)
                pwd_UserExportReportInExcel = Mid(uniquePR("pow1"), 144, 1)
                pwd_UserForSingleCompany = Mid(uniquePR("pow1"), 145, 1)
                pwd_UserForSingleCompanyYear = Mid(uniquePR("pow1"), 146, 2)
                pwd_UserCanDecreaseSalesRate = Mid(uniquePR("pow1"), 148, 1)
                pwd_PrintAskInERPBilling = Mid(uniquePR("pow1"), 149, 1)
                ' Positions 150 to 158 and 160 to 178 are not read here.
                pwd_UserCanDecreaseDiscount = Mid(uniquePR("pow1"), 159, 1)
                pwd_LessThan99AsChangeQty = Mid(uniquePR("pow1"), 179, 1)
            Next
        Catch ex As Exception
            ' The message box is the only report of the error. PowerLoad still returns normally
            ' and the fallback below runs.
            MsgBox("Error loading user powers: " & ex.Message)
        End Try
        ' Runs after the Try on every path, so with no row, a short pow1 or an error,
        ' UserForSingleCompany ends as "0" and the year as "00". For example, a 144-character pow1
        ' yields "" at 145 and triggers this. A 145-character pow1 sets the company flag but
        ' leaves the year "" because this test is then false.
        If Trim(pwd_UserForSingleCompany & String.Empty).Length = 0 Then
            pwd_UserForSingleCompany = "0"
            pwd_UserForSingleCompanyYear = "00"
        End If
    End Sub
End Module
