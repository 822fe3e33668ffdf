' Loads the signed-in user's permissions into the shared UserPower object, applies them to the
' main form's menus, and limits concurrent logins with lock files in the application folder. power
' gets the permissions as a JSON string from GetUserPower and deserializes it. power_Old builds
' the same object by slicing a positional flag string read from the powers table. userpowerload
' only reads UserPower, so one of the two loaders must run first. Checkuser picks a lock check
' from software.softUser; the chosen check keeps one user file open with exclusive sharing under
' the module-level file number userF until CloseUser releases it. The name and ID lookups read the
' same loginDt table that the lock checks use.
Imports System.Data.OleDb
Imports System.IO

Module UserPowerModule
    ''' <summary>
    ''' Every form that tests permissions shares this object. If loading fails in power, the earlier
    ''' object stays in place. On first use that is this fresh instance; after a change of user it
    ''' is the previous user's powers.
    ''' </summary>
    Public UserPower As New CaldaTro.Models.UserPowersClass
    ''' <summary>
    ''' Read by the lock checks to choose which form to disable and which control to put in
    ''' StopForm's meFocusTo. Only "loginform" and "changeuser" are handled. Any other value leaves
    ''' both forms enabled and StopForm's meLoadFrom and meFocusTo unchanged.
    ''' </summary>
    Public LoginFrom As String
    ''' <summary>
    ''' Every probe below reuses this file number. After a successful check it names the handle that
    ''' keeps the current user's file locked until CloseUser closes it.
    ''' </summary>
    Dim userF As Short = FreeFile()

    ''' <summary>
    ''' Loads the powers for usid through the service path, replacing UserPower as a whole rather
    ''' than field by field.
    ''' </summary>
    Sub power()
        Try
            ' The service object is serialized to JSON in GetUserPower and parsed back here into a
            ' new UserPowersClass. The two steps must therefore agree on that class's shape.
            Dim s As String = GetUserPower(usid, True)
            Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
            UserPower = js.Deserialize(Of CaldaTro.Models.UserPowersClass)(s)
        Catch ex As Exception
            ' On any failure the previous UserPower stays in place and the dialog only reports it.
            ' It uses code 3416, which differs from the 3415 used in power_Old.
            ErrorInfoForm.lblLineNo.Text = "3416"
            ErrorInfoForm.lblOnPage.Text = "POWERSLOAD"
            ErrorInfoForm.lblDetail.Text = "Loading USER Powers"
            ErrorInfoForm.ShowDialog()
        End Try
        ' This runs even after a failed load. Appending String.Empty turns Nothing into an empty
        ' string, so a missing value is handled like a blank one and replaced with "0" and year
        ' "00".
        If Trim(UserPower.UserForSingleCompany & String.Empty).Length = 0 Then
            UserPower.UserForSingleCompany = "0"
            UserPower.UserForSingleCompanyYear = "00"
        End If
    End Sub
    ''' <summary>
    ''' Builds UserPower straight from the powers table. In pow1, each permission sits in a fixed
    ''' character slice, and the *Day columns hold separate limits. Properties are written into the
    ''' existing UserPower object, so anything not assigned here keeps its previous value.
    ''' </summary>
    Sub power_Old()
        Try
            Dim ChkConn As New OleDbConnection
            ' Uses the login connection string, the same one GetUserPower passes to the service.
            ChkConn.ConnectionString = connectionStringLogin

            ChkConn.Open()
            Dim itmSQL As String = "Select * from powers where userid=?"
            Dim itmAdp As OleDbDataAdapter = New OleDbDataAdapter(itmSQL, ChkConn)
            ' OleDb binds parameters by position, not by name. The single value fills the single
            ' "?" placeholder.
            itmAdp.SelectCommand.Parameters.AddWithValue("?", usid)
            Dim itmDs As New DataSet
            itmAdp.Fill(itmDs, "power")
            ' The connection is closed right after Fill because the DataSet holds the rows itself;
            ' the mapping loop below needs no open connection.
            ChkConn.Close()
            ' If several rows match, each pass overwrites the same properties and the last row
            ' wins. With no rows, UserPower is untouched and only the fallback after the Try
            ' applies.
            For Each irow As DataRow In itmDs.Tables("power").Rows
                UserPower.UserMobileNo = Trim(irow("username") & String.Empty)
                ' Mid counts from 1, so Mid(pow1, 1, 1) is the first character. A start past the
                ' end returns an empty string rather than failing: with a 100-character pow1,
                ' every property read from position 101 on is empty. A DBNull pow1 cannot convert
                ' to String, so it throws and the Catch below handles it.
                UserPower.MasterMenu.ItemAdd = Mid(irow("pow1"), 1, 1)
                UserPower.MasterMenu.ItemEdit = Mid(irow("pow1"), 2, 1)
                UserPower.MasterMenu.ItemDelete = Mid(irow("pow1"), 3, 1)
                UserPower.MasterMenu.GroupAdd = Mid(irow("pow1"), 4, 1)
                UserPower.MasterMenu.GroupEdit = Mid(irow("pow1"), 5, 1)
                UserPower.MasterMenu.GroupDelete = Mid(irow("pow1"), 6, 1)
                UserPower.MasterMenu.CatgAdd = Mid(irow("pow1"), 7, 1)
                UserPower.MasterMenu.CatgEdit = Mid(irow("pow1"), 8, 1)
                UserPower.MasterMenu.CatgDelete = Mid(irow("pow1"), 9, 1)
                UserPower.MasterMenu.GeneralPrice = Mid(irow("pow1"), 10, 1)
                UserPower.MasterMenu.DateWisePrice = Mid(irow("pow1"), 11, 1)
                UserPower.MasterMenu.PartyWisePrice = Mid(irow("pow1"), 12, 1)
                UserPower.MasterMenu.QtyWisePrice = Mid(irow("pow1"), 13, 1)
                UserPower.MasterMenu.LedgerAdd = Mid(irow("pow1"), 14, 1)
                UserPower.MasterMenu.LedgerEdit = Mid(irow("pow1"), 15, 1)
                UserPower.MasterMenu.LedgerDelete = Mid(irow("pow1"), 16, 1)
                UserPower.MasterMenu.AcGroupAdd = Mid(irow("pow1"), 17, 1)
                UserPower.MasterMenu.AcGroupEdit = Mid(irow("pow1"), 18, 1)
                UserPower.MasterMenu.LedgerOpening = Mid(irow("pow1"), 19, 1)
                UserPower.MasterMenu.StockOpening = Mid(irow("pow1"), 20, 1)
                ' Positions 21 to 58 hold the transaction New and Modify flags. The stored string
                ' fixes the order, so inserting a field would shift every later position.
                UserPower.TransactionMenu.SaleBillNew = Mid(irow("pow1"), 21, 1)
                UserPower.TransactionMenu.SaleChallanNew = Mid(irow("pow1"), 22, 1)
                UserPower.TransactionMenu.SaleJobNew = Mid(irow("pow1"), 23, 1)
                UserPower.TransactionMenu.SaleBillModify = Mid(irow("pow1"), 24, 1)
                UserPower.TransactionMenu.SaleChallanModify = Mid(irow("pow1"), 25, 1)
                UserPower.TransactionMenu.SaleJobModify = Mid(irow("pow1"), 26, 1)
                UserPower.TransactionMenu.PurchaseBillNew = Mid(irow("pow1"), 27, 1)
                UserPower.TransactionMenu.PurchaseChallanNew = Mid(irow("pow1"), 28, 1)
                UserPower.TransactionMenu.PurchaseBillModify = Mid(irow("pow1"), 29, 1)
                UserPower.TransactionMenu.PurchaseChallanModify = Mid(irow("pow1"), 30, 1)
                UserPower.TransactionMenu.SRBillNew = Mid(irow("pow1"), 31, 1)
                UserPower.TransactionMenu.SRChallanNew = Mid(irow("pow1"), 32, 1)
                UserPower.TransactionMenu.SRBillModify = Mid(irow("pow1"), 33, 1)
                UserPower.TransactionMenu.SRChallanModify = Mid(irow("pow1"), 34, 1)
                UserPower.TransactionMenu.PRBillNew = Mid(irow("pow1"), 35, 1)
                UserPower.TransactionMenu.PRChallanNew = Mid(irow("pow1"), 36, 1)
                UserPower.TransactionMenu.PRBillModify = Mid(irow("pow1"), 37, 1)
                UserPower.TransactionMenu.PRChallanModify = Mid(irow("pow1"), 38, 1)
                UserPower.TransactionMenu.SRWSBillNew = Mid(irow("pow1"), 39, 1)
                UserPower.TransactionMenu.SRWSChallanNew = Mid(irow("pow1"), 40, 1)
                UserPower.TransactionMenu.SRWSBillModify = Mid(irow("pow1"), 41, 1)
                UserPower.TransactionMenu.SRWSChallanModify = Mid(irow("pow1"), 42, 1)
                UserPower.TransactionMenu.PRWSBillNew = Mid(irow("pow1"), 43, 1)
                UserPower.TransactionMenu.PRWSChallanNew = Mid(irow("pow1"), 44, 1)
                UserPower.TransactionMenu.PRWSBillModify = Mid(irow("pow1"), 45, 1)
                UserPower.TransactionMenu.PRWSChallanModify = Mid(irow("pow1"), 46, 1)
                UserPower.TransactionMenu.ReplaceIssueNew = Mid(irow("pow1"), 47, 1)
                UserPower.TransactionMenu.ReplaceIssueModify = Mid(irow("pow1"), 48, 1)
                UserPower.TransactionMenu.ReplaceReceiveNew = Mid(irow("pow1"), 49, 1)
                UserPower.TransactionMenu.ReplaceReceiveModify = Mid(irow("pow1"), 50, 1)
                UserPower.TransactionMenu.OtherIssueNew = Mid(irow("pow1"), 51, 1)
                UserPower.TransactionMenu.OtherIssueModify = Mid(irow("pow1"), 52, 1)
                UserPower.TransactionMenu.OtherReceiveNew = Mid(irow("pow1"), 53, 1)
                UserPower.TransactionMenu.OtherReceiveModify = Mid(irow("pow1"), 54, 1)
                UserPower.TransactionMenu.SaleOrderNew = Mid(irow("pow1"), 55, 1)
                UserPower.TransactionMenu.SaleOrderModify = Mid(irow("pow1"), 56, 1)
                UserPower.TransactionMenu.PurchaseOrderNew = Mid(irow("pow1"), 57, 1)
                UserPower.TransactionMenu.PurchaseOrderModify = Mid(irow("pow1"), 58, 1)
                ' Day limits come from their own columns, and only the first three characters are
                ' kept: a stored "0456" becomes "045".
                UserPower.SaleBillModifyUptoDays = Mid(irow("sbDay"), 1, 3)
                UserPower.SaleChallanModifyUptoDays = Mid(irow("scDay"), 1, 3)
                UserPower.JoblModifyUptoDays = Mid(irow("sjDay"), 1, 3)
                UserPower.PurchaseBillModifyUptoDays = Mid(irow("pbDay"), 1, 3)
                UserPower.PurchaseChallanModifyUptoDays = Mid(irow("pcDay"), 1, 3)
                UserPower.SaleRetBillModifyUptoDays = Mid(irow("srbDay"), 1, 3)
                UserPower.SaleRetChallanModifyUptoDays = Mid(irow("srcDay"), 1, 3)
                UserPower.PurchaseRetBillModifyUptoDays = Mid(irow("prbDay"), 1, 3)
                UserPower.PurchaseRetChallanModifyUptoDays = Mid(irow("prcDay"), 1, 3)
                UserPower.SaleRetExpBillModifyUptoDays = Mid(irow("srebDay"), 1, 3)
                UserPower.SaleRetExpChallanModifyUptoDays = Mid(irow("srecDay"), 1, 3)
                UserPower.PurchaseRetExpBillModifyUptoDays = Mid(irow("prebDay"), 1, 3)
                UserPower.PurchaseRetExpChallanModifyUptoDays = Mid(irow("precDay"), 1, 3)
                UserPower.RepIssuBillModifyUptoDays = Mid(irow("ribDay"), 1, 3)
                UserPower.RepIssuChallanModifyUptoDays = Mid(irow("ricDay"), 1, 3)
                UserPower.RepRecBillModifyUptoDays = Mid(irow("rrbDay"), 1, 3)
                UserPower.RepRecChallanModifyUptoDays = Mid(irow("rrcDay"), 1, 3)
                UserPower.OtherIssueModifyUptoDays = Mid(irow("oiDay"), 1, 3)
                UserPower.OtherRecModifyUptoDays = Mid(irow("orDay"), 1, 3)
                UserPower.SaleOrderModifyUptoDays = Mid(irow("soDay"), 1, 3)
                UserPower.PurchaseOrderModifyUptoDays = Mid(irow("poDay"), 1, 3)
                ' Reading of pow1 resumes at position 59. Positions 59 to 65 mix flags from
                ' several menus.
                UserPower.BalSheetViewStyel = Mid(irow("pow1"), 59, 1)
                UserPower.MasterMenu.MasterVisible = Mid(irow("pow1"), 60, 1)
                UserPower.TransactionMenu.TransactionVisible = Mid(irow("pow1"), 61, 1)
                UserPower.TransactionMenu.SaleBillDelete = Mid(irow("pow1"), 62, 1)
                UserPower.TransactionMenu.SaleChallaDelete = Mid(irow("pow1"), 63, 1)
                UserPower.LogOffDef = Mid(irow("pow1"), 64, 1)
                ' These two columns are assigned whole, with no Mid slicing or trimming.
                UserPower.LogOff = irow("sstime")
                UserPower.LogOffPassword = irow("ssptime")
                UserPower.ChangeIDPass = Mid(irow("pow1"), 65, 1)
                UserPower.Godwon = Mid(irow("godwon"), 1, 1)
                UserPower.TransactionMenu.ReplaceIssueChallanNew = Mid(irow("pow1"), 66, 1)
                UserPower.TransactionMenu.ReplaceIssueChallanModify = Mid(irow("pow1"), 67, 1)
                UserPower.TransactionMenu.ReplaceReceiveChallanNew = Mid(irow("pow1"), 68, 1)
                UserPower.TransactionMenu.ReplaceReceiveChallanModify = Mid(irow("pow1"), 69, 1)
                UserPower.UserType = Mid(irow("pow1"), 70, 1)
                UserPower.Desktop = Mid(irow("pow1"), 71, 1)
                UserPower.ShowTransaction = Mid(irow("pow1"), 72, 1)
                UserPower.LedgerView = Mid(irow("pow1"), 73, 1)
                ' This field is three characters wide, positions 74 to 76, which is why the next
                ' field starts at 77.
                UserPower.LedgerViewPeriod = Mid(irow("pow1"), 74, 3)
                UserPower.AccountsMenu.AccountsVisible = Mid(irow("pow1"), 77, 1)
                UserPower.AccountsMenu.ReceiptNew = Mid(irow("pow1"), 78, 1)
                UserPower.AccountsMenu.ReceiptBook = Mid(irow("pow1"), 79, 1)
                UserPower.AccountsMenu.PaymentNew = Mid(irow("pow1"), 80, 1)
                UserPower.AccountsMenu.PaymentBook = Mid(irow("pow1"), 81, 1)
                UserPower.AccountsMenu.JournalNew = Mid(irow("pow1"), 82, 1)
                UserPower.AccountsMenu.JournalBook = Mid(irow("pow1"), 83, 1)
                UserPower.AccountsMenu.ContraNew = Mid(irow("pow1"), 84, 1)
                UserPower.AccountsMenu.ContraBook = Mid(irow("pow1"), 85, 1)
                UserPower.AccountsMenu.DebitNoteNew = Mid(irow("pow1"), 86, 1)
                UserPower.AccountsMenu.DebitNoteBook = Mid(irow("pow1"), 87, 1)
                UserPower.AccountsMenu.CreditNoteNew = Mid(irow("pow1"), 88, 1)
                UserPower.AccountsMenu.CreditNoteBook = Mid(irow("pow1"), 89, 1)
                UserPower.AccountsMenu.SalesNew = Mid(irow("pow1"), 90, 1)
                UserPower.AccountsMenu.SalesBook = Mid(irow("pow1"), 91, 1)
                UserPower.AccountsMenu.PurchaseNew = Mid(irow("pow1"), 92, 1)
                UserPower.AccountsMenu.PurchaseBook = Mid(irow("pow1"), 93, 1)
                UserPower.AccountsMenu.InterestJourNew = Mid(irow("pow1"), 94, 1)
                UserPower.AccountsMenu.InterestJourBook = Mid(irow("pow1"), 95, 1)
                UserPower.AccountsMenu.TDSJourNew = Mid(irow("pow1"), 96, 1)
                UserPower.AccountsMenu.TDSJourBook = Mid(irow("pow1"), 97, 1)
                UserPower.AccountsMenu.ReceiptDays = Mid(irow("recDay"), 1, 3)
                UserPower.AccountsMenu.PaymentDays = Mid(irow("payDay"), 1, 3)
                UserPower.AccountsMenu.JournalDays = Mid(irow("jrnDay"), 1, 3)
                UserPower.AccountsMenu.ContraDays = Mid(irow("conDay"), 1, 3)
                UserPower.AccountsMenu.DebitNoteDays = Mid(irow("dbnDay"), 1, 3)
                UserPower.AccountsMenu.CreditNoteDays = Mid(irow("crnDay"), 1, 3)
                UserPower.AccountsMenu.SalesDays = Mid(irow("slaDay"), 1, 3)
                UserPower.AccountsMenu.PurchaseDays = Mid(irow("praDay"), 1, 3)
                UserPower.AccountsMenu.InterestJourDays = Mid(irow("intDay"), 1, 3)
                UserPower.AccountsMenu.TDSJourDays = Mid(irow("tdsDay"), 1, 3)
                ' Accounts delete flags sit at 98 to 107. TDS comes before Interest here, the
                ' reverse of the New and Book order above.
                UserPower.AccountsMenu.ReceiptDelete = Mid(irow("pow1"), 98, 1)
                UserPower.AccountsMenu.PaymentDelete = Mid(irow("pow1"), 99, 1)
                UserPower.AccountsMenu.JournalDelete = Mid(irow("pow1"), 100, 1)
                UserPower.AccountsMenu.ContraDelete = Mid(irow("pow1"), 101, 1)
                UserPower.AccountsMenu.DebitNoteDelete = Mid(irow("pow1"), 102, 1)
                UserPower.AccountsMenu.CreditNoteDelete = Mid(irow("pow1"), 103, 1)
                UserPower.AccountsMenu.SalesDelete = Mid(irow("pow1"), 104, 1)
                UserPower.AccountsMenu.PurchaseDelete = Mid(irow("pow1"), 105, 1)
                UserPower.AccountsMenu.TDSJourDelete = Mid(irow("pow1"), 106, 1)
                UserPower.AccountsMenu.InterestJourDelete = Mid(irow("pow1"), 107, 1)

                ' Inventory delete flags fill 108 to 125, in the same type order as the New/Modify
                ' block at 21 to 58. Sale is left out here because its delete flags are at 62 and
                ' 63.
                UserPower.TransactionMenu.PurchaseBillDelete = Mid(irow("pow1"), 108, 1)
                UserPower.TransactionMenu.PurchaseChallanDelete = Mid(irow("pow1"), 109, 1)
                UserPower.TransactionMenu.SrBillDelete = Mid(irow("pow1"), 110, 1)
                UserPower.TransactionMenu.SrChallanDelete = Mid(irow("pow1"), 111, 1)
                UserPower.TransactionMenu.PrBillDelete = Mid(irow("pow1"), 112, 1)
                UserPower.TransactionMenu.PrChallanDelete = Mid(irow("pow1"), 113, 1)
                UserPower.TransactionMenu.SrWsBillDelete = Mid(irow("pow1"), 114, 1)
                UserPower.TransactionMenu.SrWsChallanDelete = Mid(irow("pow1"), 115, 1)
                UserPower.TransactionMenu.PrWsBillDelete = Mid(irow("pow1"), 116, 1)
                UserPower.TransactionMenu.PrWsChallanDelete = Mid(irow("pow1"), 117, 1)
                UserPower.TransactionMenu.RpIsBillDelete = Mid(irow("pow1"), 118, 1)
                UserPower.TransactionMenu.RpIsChallanDelete = Mid(irow("pow1"), 119, 1)
                UserPower.TransactionMenu.RpRcBillDelete = Mid(irow("pow1"), 120, 1)
                UserPower.TransactionMenu.RpRcChallanDelete = Mid(irow("pow1"), 121, 1)
                UserPower.TransactionMenu.OtherIssueDelete = Mid(irow("pow1"), 122, 1)
                UserPower.TransactionMenu.OtherReceiveDelete = Mid(irow("pow1"), 123, 1)
                UserPower.TransactionMenu.SaleOrderDelete = Mid(irow("pow1"), 124, 1)
                UserPower.TransactionMenu.PurchaseOrderDelete = Mid(irow("pow1"), 125, 1)

                'VoucherNumberEdit
                UserPower.AccountsMenu.VoucherNumberEdit = Mid(irow("pow1"), 126, 1)
                UserPower.AccountsMenu.VoucherDateEdit = Mid(irow("pow1"), 127, 1)
                ' The print-day limit comes from its own column, not from pow1.
                UserPower.SalesPrintUptoDays = Mid(irow("slPrnDays"), 1, 3)
                UserPower.BackDateBillingAllowed = Mid(irow("pow1"), 128, 1)
                UserPower.EditItemAfterEntry = Mid(irow("pow1"), 129, 1)
                UserPower.EditDatesInPUC = Mid(irow("pow1"), 130, 1)
                UserPower.UserInLoop = Mid(irow("pow1"), 131, 1)
                UserPower.UserPrintBill = Mid(irow("pow1"), 132, 1)
                ' This two-character field covers 133 and 134, so OnEnterSave reads from 135.
                UserPower.UserWiseSeries = Mid(irow("pow1"), 133, 2)
                UserPower.OnEnterSave = Mid(irow("pow1"), 135, 1)
                UserPower.BarcodeWaitQty = Mid(irow("pow1"), 136, 1)
                UserPower.UserWiseCashAccount = Mid(irow("pow1"), 137, 1)
                ' This four-character code spans 138 to 141, so the next flag is at 142.
                UserPower.UserWiseCashAccountCode = Mid(irow("pow1"), 138, 4)
                UserPower.AccountsMenu.InputGSTVoucherNew = Mid(irow("pow1"), 142, 1)
                UserPower.UserEditBillEntryDate = Mid(irow("pow1"), 143, 1)
                UserPower.UserExportReportInExcel = Mid(irow("pow1"), 144, 1)
                UserPower.UserForSingleCompany = Mid(irow("pow1"), 145, 1)
                ' This field takes two characters, 146 and 147. If pow1 ends before 145, both
                ' company fields come out empty, and the fallback after the Try sets them to "0"
                ' and "00".
                UserPower.UserForSingleCompanyYear = Mid(irow("pow1"), 146, 2)
                UserPower.UserCanDecreaseSalesRate = Mid(irow("pow1"), 148, 1)
                UserPower.PrintAskInERPBilling = Mid(irow("pow1"), 149, 1)

                UserPower.TransactionMenu.PriceDiffSaleDebitNoteNew = Mid(irow("pow1"), 150, 1)
                UserPower.TransactionMenu.PriceDiffSaleCreditNoteNew = Mid(irow("pow1"), 151, 1)
                UserPower.TransactionMenu.PriceDiffSaleDebitNoteModify = Mid(irow("pow1"), 152, 1)
                UserPower.TransactionMenu.PriceDiffSaleCreditNoteModify = Mid(irow("pow1"), 153, 1)
                UserPower.TransactionMenu.PriceDiffPurchDebitNoteNew = Mid(irow("pow1"), 154, 1)
                UserPower.TransactionMenu.PriceDiffPurchCreditNoteNew = Mid(irow("pow1"), 155, 1)
                UserPower.TransactionMenu.PriceDiffPurchDebitNoteModify = Mid(irow("pow1"), 156, 1)
                UserPower.TransactionMenu.PriceDiffPurchCreditNoteModify = Mid(irow("pow1"), 157, 1)

                UserPower.SuperUser = Mid(irow("pow1"), 158, 1)
                UserPower.UserCanChangeDiscountInBilling = Mid(irow("pow1"), 159, 1)
                UserPower.SaveOnlyBill = Mid(irow("pow1"), 160, 1)
                UserPower.NotificationAccountsModify = Mid(irow("pow1"), 161, 1)
                UserPower.NotificationAccountsDelete = Mid(irow("pow1"), 162, 1)
                UserPower.UserCanDirectPrintFromModify = Mid(irow("pow1"), 163, 1)

                UserPower.NotificationInventoryModify = Mid(irow("pow1"), 164, 1)
                UserPower.NotificationInventoryDelete = Mid(irow("pow1"), 165, 1)
                ' Val reads a leading number and stops at the first character it cannot use.
                ' "12.5x" gives 12.5, and an empty or null column gives 0.
                UserPower.MaximumDiscount = Val(irow("pow9") & String.Empty)
                UserPower.MaxDiscountNotificationToOwner = Mid(irow("pow1"), 166, 1)
                UserPower.ModificationDaysAsTimeInMinutes = Mid(irow("pow1"), 167, 1)
                UserPower.DailyAnalysisMenu.ProductImportIEMS = Mid(irow("pow1"), 168, 1)
                UserPower.DailyAnalysisMenu.PurchaseImportIEMS = Mid(irow("pow1"), 169, 1)
                UserPower.SetupsMenu.UtilityMergeInventoryMenu = Mid(irow("pow1"), 170, 1)
                UserPower.SetupsMenu.UtilityMergeAccountsMenu = Mid(irow("pow1"), 171, 1)
                UserPower.DailyAnalysisMenu.ImportFromWelsaVel = Mid(irow("pow1"), 172, 1)
                UserPower.ChangeStatusCashCredit = Mid(irow("pow1"), 173, 1)
                UserPower.ChangeLedgerOtherAddLess = Mid(irow("pow1"), 174, 1)
                UserPower.F7ShowAllLedger = Mid(irow("pow1"), 175, 1)

                UserPower.MaximumDiscountPurchReceive = Val(irow("pow8") & String.Empty)
                UserPower.FreezeData = Mid(irow("pow1"), 176, 1)
                UserPower.MaximumDiscountOtherIssueRec = Val(irow("pow7") & String.Empty)
                UserPower.DiscountOTPtoCustomer = Mid(irow("pow1"), 177, 1)

                If Trim(irow("pow1") & String.Empty).Length = 0 Then
                End If
            Next
        Catch ex As Exception
            ' UserPower keeps every property assigned before the failing line, because it is
            ' filled in place rather than replaced.
            ErrorInfoForm.lblLineNo.Text = "3415"
            ErrorInfoForm.lblOnPage.Text = "POWERSLOAD"
            ErrorInfoForm.lblDetail.Text = "Loading USER Powers"
            ErrorInfoForm.ShowDialog()
        End Try
        ' The same blank-company fallback as in power also runs after a partial or failed read.
        If Trim(UserPower.UserForSingleCompany & String.Empty).Length = 0 Then
            UserPower.UserForSingleCompany = "0"
            UserPower.UserForSingleCompanyYear = "00"
        End If

    End Sub
    ''' <summary>
    ''' Fetches the permission object from UserPowersService using the login connection string and
    ''' returns it as JSON for power to parse. UserForLogIn is passed through unchanged.
    ''' </summary>
    Public Function GetUserPower(userid As Double, UserForLogIn As Boolean) As String
        Dim strUserPower As String = String.Empty
        Dim tempuser As New CaldaTro.Models.UserPowersClass
        tempuser = CaldaTro.Services.UserPowersService.GetUserPower(userid, UserForLogIn, connectionStringLogin)

        strUserPower = New System.Web.Script.Serialization.JavaScriptSerializer().Serialize(tempuser)

        Return strUserPower
    End Function

    ''' <summary>
    ''' Applies UserPower to mainform's menu items, so call it after power or power_Old. A flag of
    ''' exactly "H" hides its item; any other value, including empty, leaves the item as it is. Only
    ''' the three item menus below are first set visible again, and only the two merge menus are set
    ''' both ways. Every other item hidden here stays hidden for as long as mainform lives.
    ''' </summary>
    Sub userpowerload()
        'master menu
        mainform.itemadd.Visible = True
        mainform.itemedit.Visible = True
        mainform.itemdelete.Visible = True
        If UserPower.MasterMenu.MasterVisible = "H" Then mainform.mast.Visible = False
        If UserPower.MasterMenu.ItemAdd = "H" Then mainform.itemadd.Visible = False
        If UserPower.MasterMenu.ItemEdit = "H" Then mainform.itemedit.Visible = False
        If UserPower.MasterMenu.ItemDelete = "H" Then mainform.itemdelete.Visible = False
        If UserPower.MasterMenu.GroupAdd = "H" Then mainform.groupaddmenu.Visible = False
        If UserPower.MasterMenu.GroupEdit = "H" Then mainform.groupeditmenu.Visible = False
        If UserPower.MasterMenu.GroupDelete = "H" Then mainform.groupdeletemenu.Visible = False
        If UserPower.MasterMenu.CatgEdit = "H" Then mainform.catgMastEditMenu.Visible = False
        If UserPower.MasterMenu.GeneralPrice = "H" Then mainform.menuRateList.Visible = False
        If UserPower.MasterMenu.DateWisePrice = "H" Then mainform.menuRateListDate.Visible = False
        If UserPower.MasterMenu.PartyWisePrice = "H" Then mainform.PartyWisePriceListMenu.Visible = False
        If UserPower.MasterMenu.QtyWisePrice = "H" Then mainform.QtyWisePriceListMenu.Visible = False
        If UserPower.MasterMenu.LedgerAdd = "H" Then mainform.ledadd.Visible = False
        If UserPower.MasterMenu.LedgerEdit = "H" Then mainform.lededit.Visible = False
        If UserPower.MasterMenu.LedgerDelete = "H" Then mainform.leddel.Visible = False
        If UserPower.MasterMenu.AcGroupAdd = "H" Then mainform.menuaccountgroupadd.Visible = False
        If UserPower.MasterMenu.AcGroupEdit = "H" Then mainform.menuaccountgroupedit.Visible = False
        If UserPower.MasterMenu.LedgerOpening = "H" Then mainform.menuLedgerOpening.Visible = False
        If UserPower.MasterMenu.StockOpening = "H" Then mainform.menuStockOpening.Visible = False

        'transaction menu 
        If UserPower.TransactionMenu.TransactionVisible = "H" Then mainform.transactionmenu.Visible = False
        If UserPower.TransactionMenu.SaleBillNew = "H" Then mainform.newsalesmenu.Visible = False
        ' Each of these Modify flags hides two items: the modify menu and the matching inventory
        ' book menu. Because of the colon, both statements belong to the single-line If.
        If UserPower.TransactionMenu.SaleBillModify = "H" Then mainform.modifysalesmenu.Visible = False : mainform.SalesInvoiceInventoryMenu.Visible = False
        If UserPower.TransactionMenu.SaleChallanNew = "H" Then mainform.newSaleChallanMenu.Visible = False
        If UserPower.TransactionMenu.SaleChallanModify = "H" Then mainform.ModifySaleChallanMenu.Visible = False : mainform.SalesChallanInventoryMenu.Visible = False
        If UserPower.TransactionMenu.PurchaseBillNew = "H" Then mainform.newPurchaseMenu.Visible = False
        If UserPower.TransactionMenu.PurchaseBillModify = "H" Then mainform.modifyPurchaseMenu.Visible = False : mainform.PurchaseBookInventoryMenu.Visible = False
        If UserPower.TransactionMenu.PurchaseChallanNew = "H" Then mainform.newPurchaseChallanMenu.Visible = False
        If UserPower.TransactionMenu.PurchaseChallanModify = "H" Then mainform.modifyPurchasechallanMenu.Visible = False : mainform.PurchaseChallanInventoryMenu.Visible = False
        If UserPower.TransactionMenu.SRBillNew = "H" Then mainform.newSalesReturnMenu.Visible = False
        If UserPower.TransactionMenu.SRBillModify = "H" Then mainform.ModifySalesReturnmenu.Visible = False : mainform.SalesCreditNoteInventoryMenu.Visible = False
        If UserPower.TransactionMenu.SRChallanNew = "H" Then mainform.newSaleReturnChallanMenu.Visible = False
        If UserPower.TransactionMenu.SRChallanModify = "H" Then mainform.modifySaleReturnChallanMenu.Visible = False : mainform.SalesCreditNoteChallanInventoryMenu.Visible = False
        If UserPower.TransactionMenu.PRBillNew = "H" Then mainform.newPurchReturnMenu.Visible = False
        If UserPower.TransactionMenu.PRBillModify = "H" Then mainform.modifyPurchReturnMenu.Visible = False : mainform.PurchaseDebitNoteInventoryMenu.Visible = False
        If UserPower.TransactionMenu.PRChallanNew = "H" Then mainform.newPurchaseReturnChallan.Visible = False
        If UserPower.TransactionMenu.PRChallanModify = "H" Then mainform.modifyPurchaseReturnChallanMenu.Visible = False : mainform.PurchaseDebitNoteChallanInventoryMenu.Visible = False
        If UserPower.TransactionMenu.SRWSBillNew = "H" Then mainform.newSaleReturnWasteMenu.Visible = False
        If UserPower.TransactionMenu.SRWSBillModify = "H" Then mainform.modifySaleReturnWasteMenu.Visible = False : mainform.SalesWasteInventoryMenu.Visible = False
        If UserPower.TransactionMenu.SRWSChallanNew = "H" Then mainform.newSaleReturnWasteChallanMenu.Visible = False
        If UserPower.TransactionMenu.SRWSChallanModify = "H" Then mainform.modifySaleReturnWasteChallanMenu.Visible = False : mainform.SalesWasteChallanInventoryMenu.Visible = False
        If UserPower.TransactionMenu.PRWSBillNew = "H" Then mainform.newPurchaseReturnWasteMenu.Visible = False
        If UserPower.TransactionMenu.PRWSBillModify = "H" Then mainform.modifyPurchaseReturnWasteMenu.Visible = False : mainform.PurchaseWasteInventoryMenu.Visible = False
        If UserPower.TransactionMenu.PRWSChallanNew = "H" Then mainform.newPurchaseReturnWasteChallanMenu.Visible = False
        If UserPower.TransactionMenu.PRWSChallanModify = "H" Then mainform.modifyPurchaseReturnWasteChallanMenu.Visible = False : mainform.PurchaseWasteChallanInventoryMenu.Visible = False
        If UserPower.TransactionMenu.ReplaceIssueNew = "H" Then mainform.newReplacementIssueMenu.Visible = False
        If UserPower.TransactionMenu.ReplaceIssueModify = "H" Then mainform.modifyReplacementIssueMenu.Visible = False : mainform.ReplaceIssueInventoryMenu.Visible = False
        If UserPower.TransactionMenu.ReplaceIssueChallanNew = "H" Then mainform.newReplacementIssueChhalanMenu.Visible = False
        If UserPower.TransactionMenu.ReplaceIssueChallanModify = "H" Then mainform.modifyReplacementIssueChallanMenu.Visible = False : mainform.ReplaceIssueChallanInventoryMenu.Visible = False
        If UserPower.TransactionMenu.ReplaceReceiveNew = "H" Then mainform.newReplacementReceiveMenu.Visible = False
        If UserPower.TransactionMenu.ReplaceReceiveModify = "H" Then mainform.modifyReplacementReceiveMenu.Visible = False : mainform.ReplaceReceiveInventoryMenu.Visible = False
        If UserPower.TransactionMenu.ReplaceReceiveChallanNew = "H" Then mainform.newReplacementReceiveChallanMenu.Visible = False
        If UserPower.TransactionMenu.ReplaceReceiveChallanModify = "H" Then mainform.modifyReplacementReceiveChallanMenu.Visible = False : mainform.ReplaceReceiveChallanInventoryMenu.Visible = False

        'transaction function
        If UserPower.TransactionMenu.PriceDiffSaleDebitNoteNew = "H" Then mainform.menuPriceDiffSaleDebitNoteNew.Visible = False
        If UserPower.TransactionMenu.PriceDiffSaleDebitNoteModify = "H" Then mainform.menuPriceDiffSaleDebitNoteModify.Visible = False
        If UserPower.TransactionMenu.PriceDiffSaleCreditNoteNew = "H" Then mainform.menuPriceDiffSaleCreditNoteNew.Visible = False
        If UserPower.TransactionMenu.PriceDiffSaleCreditNoteModify = "H" Then mainform.menuPriceDiffSaleCreditNoteModify.Visible = False
        If UserPower.TransactionMenu.PriceDiffPurchDebitNoteNew = "H" Then mainform.menuPriceDiffPurchaseDebitNoteNew.Visible = False
        If UserPower.TransactionMenu.PriceDiffPurchDebitNoteModify = "H" Then mainform.menuPriceDiffPurchaseDebitNoteModify.Visible = False
        If UserPower.TransactionMenu.PriceDiffPurchCreditNoteNew = "H" Then mainform.menuPriceDiffPurchaseCreditNoteNew.Visible = False
        If UserPower.TransactionMenu.PriceDiffPurchCreditNoteModify = "H" Then mainform.menuPriceDiffPurchaseCreditNoteModify.Visible = False
        If UserPower.TransactionMenu.OtherIssueNew = "H" Then mainform.newIssueMenu.Visible = False
        If UserPower.TransactionMenu.OtherIssueModify = "H" Then mainform.modifyIssueMenu.Visible = False : mainform.OtherIssueInventoryMenu.Visible = False
        If UserPower.TransactionMenu.OtherReceiveNew = "H" Then mainform.newReceiveMenu.Visible = False
        If UserPower.TransactionMenu.OtherReceiveModify = "H" Then mainform.modifyReceiveMenu.Visible = False : mainform.OtherReceiveInventoryMenu.Visible = False
        If UserPower.TransactionMenu.SaleOrderNew = "H" Then mainform.newSalOrdermenu.Visible = False
        ' The sale and purchase order Modify flags hide only the modify menu, unlike the Modify
        ' flags above.
        If UserPower.TransactionMenu.SaleOrderModify = "H" Then mainform.modifySalOrdermenu.Visible = False
        If UserPower.TransactionMenu.PurchaseOrderNew = "H" Then mainform.newPurOrderMenu.Visible = False
        If UserPower.TransactionMenu.PurchaseOrderModify = "H" Then mainform.modifyPurOrdermenu.Visible = False

        'account powers
        If UserPower.AccountsMenu.ReceiptNew = "H" Then mainform.menureceipt.Visible = False
        If UserPower.AccountsMenu.ReceiptBook = "H" Then mainform.receiptbook.Visible = False
        If UserPower.AccountsMenu.PaymentNew = "H" Then mainform.menupayment.Visible = False
        If UserPower.AccountsMenu.PaymentBook = "H" Then mainform.paymentbook.Visible = False
        If UserPower.AccountsMenu.JournalNew = "H" Then mainform.menujournal.Visible = False
        If UserPower.AccountsMenu.JournalBook = "H" Then mainform.journalbook.Visible = False
        If UserPower.AccountsMenu.ContraNew = "H" Then mainform.menuContra.Visible = False
        If UserPower.AccountsMenu.ContraBook = "H" Then mainform.contraBook.Visible = False
        If UserPower.AccountsMenu.DebitNoteNew = "H" Then mainform.menuDebitNote.Visible = False
        If UserPower.AccountsMenu.DebitNoteBook = "H" Then mainform.debitNoteBook.Visible = False
        If UserPower.AccountsMenu.CreditNoteNew = "H" Then mainform.menuCreditNote.Visible = False
        If UserPower.AccountsMenu.CreditNoteBook = "H" Then mainform.creditNoteBook.Visible = False
        If UserPower.AccountsMenu.SalesNew = "H" Then mainform.menuSalesAccounts.Visible = False
        If UserPower.AccountsMenu.SalesBook = "H" Then mainform.salesBook.Visible = False
        If UserPower.AccountsMenu.PurchaseNew = "H" Then mainform.menuPurchaseAccount.Visible = False
        If UserPower.AccountsMenu.PurchaseBook = "H" Then mainform.purchaseBook.Visible = False
        If UserPower.AccountsMenu.InterestJourNew = "H" Then mainform.menuIntrestJournal.Visible = False
        If UserPower.AccountsMenu.InterestJourBook = "H" Then
        End If
        If UserPower.AccountsMenu.TDSJourNew = "H" Then mainform.menuTDSJournal.Visible = False
        'check to display setup menu when power is not mentioned
        If UserPower.SetupsMenu.UtilityMergeInventoryMenu = "H" Or UserPower.SetupsMenu.UtilityMergeInventoryMenu = "N" Then
            mainform.menuMergeInventory.Visible = False
        Else
            mainform.menuMergeInventory.Visible = True
        End If
        If UserPower.SetupsMenu.UtilityMergeAccountsMenu = "H" Or UserPower.SetupsMenu.UtilityMergeAccountsMenu = "N" Then
            mainform.menuMergeAccounts.Visible = False
        Else
            mainform.menuMergeAccounts.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Decides whether userid may log in, based on software.softUser. "MU" probes only this user's
    ''' lock file. "SU" runs Check_MultiUser. Any other value is read as a count, such as "5U", and
    ''' passed to Check_5User. The lock file is USER&lt;id&gt;.txt beside the executable; id 7 gives
    ''' USER7.txt.
    ''' </summary>
    Public Function Checkuser(userid As Double) As Boolean
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim txtPath As String
        txtPath = My.Application.Info.DirectoryPath & "\USER" & userid & ".txt"
        Checkuser = False

        If software.softUser = "MU" Then
            If File.Exists(txtPath) Then
                Try
                    userF = FreeFile()
                    ' Opening with LockReadWrite fails if another process holds the file the same
                    ' way, which is how a session elsewhere is detected. The handle is closed at
                    ' once because File.WriteAllText cannot write while this process holds the
                    ' exclusive lock.
                    FileOpen(userF, txtPath, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)

                    ' Writes the machine name and the name of the registry Users key, joined by
                    ' "^". The file is then reopened and kept locked in userF for the rest of the
                    ' session.
                    File.WriteAllText(txtPath, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    userF = FreeFile()

                    FileOpen(userF, txtPath, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    Checkuser = True
                Catch ex As Exception
                    ' The open failed, so the file is held elsewhere. The user's row supplies the
                    ' "used" value shown in the message. If no row matches, no message appears and
                    ' the result stays False.
                    Dim loginRow() As System.Data.DataRow
                    loginRow = loginDt.Select("id=" & userid, "")
                    For Each trow As DataRow In loginRow
                        WaitShadow.Close()
                        WaitShadow.Show()
                        ' The calling form is disabled and recorded in StopForm's meLoadFrom and
                        ' meFocusTo. LoginForm.LblError is set whichever form made the call.
                        If LoginFrom = "loginform" Then
                            LoginForm.Enabled = False
                            StopForm.meLoadFrom = LoginForm
                            StopForm.meFocusTo = LoginForm.TxtInput
                        ElseIf LoginFrom = "changeuser" Then
                            changeuserform.Enabled = False
                            StopForm.meLoadFrom = changeuserform
                            StopForm.meFocusTo = changeuserform.ChangeUserControl1.TxtUserName.TextBox1
                        End If
                        StopForm.lblMsg1.Text = "Already Login on"
                        StopForm.lblMsg2.Text = trow("used") & String.Empty
                        WaitShadow.ShadoAlign(StopForm)
                        LoginForm.LblError.Text = "Already Login on " & trow("used") & String.Empty
                    Next
                End Try

            Else

                ' On a first login for this user, the file is created with the machine details and
                ' then held open exclusively, as in the success path above.
                File.WriteAllText(txtPath, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                userF = FreeFile()
                FileOpen(userF, txtPath, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                Checkuser = True
            End If
        ElseIf software.softUser = "SU" Then
            Checkuser = Check_MultiUser(userid)
        Else
            ' "5U" becomes "5" once the U is removed, and Val gives 5. A value with no leading
            ' digits gives 0, and then Check_5User admits a login only while no other user's file
            ' is locked.
            Checkuser = Check_5User(userid, CInt(Val(Replace(software.softUser, "U", ""))))
        End If

    End Function

    ''' <summary>
    ''' Closing the handle in userF releases the lock taken by a successful check, so another
    ''' session can then open this user's file. currentuserID is also reset to 0.
    ''' </summary>
    Sub CloseUser(userid As Double)
        FileClose(userF)
        currentuserID = 0
    End Sub
    ''' <summary>
    ''' Admits the login only if no user's lock file is held by another process. It probes every row
    ''' of loginDt, including the user logging in, and creates any file that does not exist. The
    ''' first locked file stops the loop with False and shows StopForm. If loginDt has no rows, the
    ''' result stays False.
    ''' </summary>
    Public Function Check_MultiUser(userid As Double) As Boolean
        Dim loadFile As String
        Check_MultiUser = False
        For Each login As DataRow In loginDt.Rows
            loadFile = My.Application.Info.DirectoryPath & "\USER" & login("id") & ".txt"
            If File.Exists(loadFile) Then
                Try
                    'If system has permesion but file is already used by any user
                    userF = FreeFile()
                    ' The file is opened and closed twice around the writes, each time
                    ' exclusively, so any other holder makes one open throw. It is left closed so
                    ' the next row can be probed with the same userF.
                    FileOpen(userF, loadFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)
                    File.WriteAllText(loadFile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    userF = FreeFile()
                    FileOpen(userF, loadFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)
                    File.WriteAllText(loadFile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    Check_MultiUser = True
                Catch ex As Exception
                    Check_MultiUser = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    If LoginFrom = "loginform" Then
                        LoginForm.Enabled = False
                        StopForm.meLoadFrom = LoginForm
                        StopForm.meFocusTo = LoginForm.TxtInput
                    ElseIf LoginFrom = "changeuser" Then
                        changeuserform.Enabled = False
                        StopForm.meLoadFrom = changeuserform
                        StopForm.meFocusTo = changeuserform.ChangeUserControl1.TxtUserName.TextBox1
                    End If
                    StopForm.lblMsg1.Text = "1 User already Login"
                    StopForm.lblMsg2.Text = "Please Purchase more User"
                    StopForm.lblMsg3.Text = "to LOGIN"
                    LoginForm.LblError.Text = "1 User already Login"
                    WaitShadow.ShadoAlign(StopForm)

                    Exit For
                End Try

            Else
                File.WriteAllText(loadFile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                Check_MultiUser = True
            End If
        Next
        ' Only after every file passes is the current user's own file reopened and held in userF.
        ' Later probes of that file from other processes will then fail.
        If Check_MultiUser Then
            FileClose(userF)
            userF = FreeFile()
            FileOpen(userF, (My.Application.Info.DirectoryPath & "\USER" & userid & ".txt"), OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
        End If
    End Function
    ''' <summary>
    ''' Counts the other users' lock files that are held elsewhere and admits the login while that
    ''' count is at most howManyUser. It then probes this user's own file the way Checkuser does for
    ''' "MU". With howManyUser 3, counts 0 to 3 pass and 4 fails with the "User(s) already Login"
    ''' message.
    ''' </summary>
    Public Function Check_5User(userid As Double, ByVal howManyUser As Integer) As Boolean
        Dim loadFile As String
        Dim count As Integer = 0
        Dim loginRow() As System.Data.DataRow
        ' The filter leaves out the user logging in, so their own file does not count against the
        ' limit. A failed probe adds one to count; a missing file adds nothing.
        For Each login As DataRow In loginDt.Select("ID<>" & userid)
            loadFile = My.Application.Info.DirectoryPath & "\USER" & login("id") & ".txt"
            If File.Exists(loadFile) Then
                Try
                    'If system has permesion but file is already used by any user
                    userF = FreeFile()
                    FileOpen(userF, loadFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)
                    File.WriteAllText(loadFile, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    userF = FreeFile()
                    FileOpen(userF, loadFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)
                Catch ex As Exception
                    count += 1
                End Try

            End If
        Next

        ' count < howManyUser + 1 means the same as count <= howManyUser.
        If count < (howManyUser + 1) Then
            Dim loadFile2 As String = My.Application.Info.DirectoryPath & "\USER" & userid & ".txt"
            If File.Exists(loadFile2) Then
                Try
                    'If system has permesion but file is already used by any user
                    userF = FreeFile()
                    FileOpen(userF, loadFile2, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)
                    File.WriteAllText(loadFile2, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    userF = FreeFile()
                    FileOpen(userF, loadFile2, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                    FileClose(userF)
                    Check_5User = True

                    ' The file is rewritten while closed and only then opened exclusively, because
                    ' the open lock would make File.WriteAllText fail. That final handle stays in
                    ' userF until CloseUser.
                    FileClose(userF)
                    userF = FreeFile()
                    File.WriteAllText(loadFile2, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                    FileOpen(userF, (My.Application.Info.DirectoryPath & "\USER" & userid & ".txt"), OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                Catch ex As Exception
                    ' This user's own file is held elsewhere, so the login is refused even though
                    ' the licence count allowed it. The message shows the "used" value from this
                    ' user's row.
                    Check_5User = False

                    loginRow = loginDt.Select("id=" & userid, "")
                    For Each trow As DataRow In loginRow
                        WaitShadow.Close()
                        WaitShadow.Show()
                        If LoginFrom = "loginform" Then
                            LoginForm.Enabled = False
                            StopForm.meLoadFrom = LoginForm
                            StopForm.meFocusTo = LoginForm.TxtInput
                        ElseIf LoginFrom = "changeuser" Then
                            changeuserform.Enabled = False
                            StopForm.meLoadFrom = changeuserform
                            StopForm.meFocusTo = changeuserform.ChangeUserControl1.TxtUserName.TextBox1
                        End If
                        StopForm.lblMsg1.Text = "Already Login on"
                        StopForm.lblMsg2.Text = trow("used") & String.Empty
                        LoginForm.LblError.Text = "Already Login on " & trow("used") & String.Empty
                        WaitShadow.ShadoAlign(StopForm)
                    Next
                End Try

            Else
                ' When no lock file exists yet, it is created with the machine details and True is
                ' returned. This branch opens no handle on the file.
                File.WriteAllText(loadFile2, My.Computer.Name & "^" & My.Computer.Registry.Users.Name)
                Check_5User = True
            End If
        Else

            Check_5User = False
            WaitShadow.Close()
            WaitShadow.Show()
            If LoginFrom = "loginform" Then
                LoginForm.Enabled = False
                StopForm.meLoadFrom = LoginForm
                StopForm.meFocusTo = LoginForm.TxtInput
            ElseIf LoginFrom = "changeuser" Then
                changeuserform.Enabled = False
                StopForm.meLoadFrom = changeuserform
                StopForm.meFocusTo = changeuserform.ChangeUserControl1.TxtUserName.TextBox1
            End If
            ' count is the number of other users' files that failed to open; four locked files
            ' give "4 User(s) already Login".
            StopForm.lblMsg1.Text = count & " User(s) already Login"
            StopForm.lblMsg2.Text = "Please Purchase more User"
            StopForm.lblMsg3.Text = "to LOGIN"
            LoginForm.LblError.Text = count & " User(s) already Login"
            WaitShadow.ShadoAlign(StopForm)

        End If
    End Function
    ''' <summary>
    ''' Looks the name up in loginDt. It returns an empty string when no row matches, and the last
    ''' matching row's name when several do.
    ''' </summary>
    Public Function GetUserName_EntryWise(userId As Double) As String
        GetUserName_EntryWise = String.Empty
        Dim loginRow() As System.Data.DataRow
        loginRow = loginDt.Select("id=" & userId, "")
        For Each trow As DataRow In loginRow

            GetUserName_EntryWise = trow("name") & String.Empty

        Next
    End Function
    ''' <summary>
    ''' Returns 0 when no name matches. With duplicate names, the last matching row's id wins,
    ''' converted implicitly to Double.
    ''' </summary>
    Public Function GetUserId_NameWise(userName As String) As Double
        GetUserId_NameWise = 0
        Dim loginRow() As System.Data.DataRow
        ' Single quotes are doubled so the DataTable filter reads them as part of the literal: a'b
        ' becomes 'a''b'.
        loginRow = loginDt.Select("name='" & Replace(userName & String.Empty, "'", "''") & "' ")
        For Each trow As DataRow In loginRow

            GetUserId_NameWise = trow("id")

        Next
    End Function
End Module
