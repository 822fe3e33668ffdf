''' <summary>
''' The POS setups. Load_Setups reads the stp_ values from the company database's slipno table:
''' row 1 holds them as fixed-position flag strings (mf1, mf8) and a few plain columns, row 2 the
''' PDF setting in misc17. The ftp_ values are the print-format settings that
''' PrintingModule.load_fromat_Setups fills from the SETTING rows of a format in mdoc.
''' </summary>
Module SetupsModule
    ''' <summary>
    ''' Most stp_ String fields hold a single character cut by position from one of the flag strings
    ''' mf1 or mf8 of slipno row 1, so each is that character or an empty string when the stored
    ''' string is too short. The fields that hold more are noted where they are read.
    ''' </summary>
    Public stp_askbatch As String
    Public stp_AskExp As String
    Public stp_AskMfd As String
    Public stp_AutoSelectBatch As String
    Public stp_BagWeightInTransaction As String
    Public stp_Barcode As String
    Public stp_BarcodeQty As String
    ''' <summary>
    ''' stp_BatchHeading holds up to five characters: positions 1 to 5 of the mf3 column.
    ''' </summary>
    Public stp_BatchHeading As String
    Public stp_BillRate As String
    Public stp_ConversionFromBatch As String
    ''' <summary>
    ''' CurrencyName and CurrencySubName keep at most the first 20 characters of their columns.
    ''' Longer stored names are cut.
    ''' </summary>
    Public stp_CurrencyName As String
    Public stp_CurrencySubName As String
    Public stp_CurrencySymbol As String
    Public stp_CustomerMobileInPOSBilling As String
    ''' <summary>
    ''' stp_deci is the digit at position 5 of mf1. It sets the decimals of currencyFormat, and it
    ''' sets how many zeros follow the point in the Vat_Message amounts. A missing or non-digit
    ''' character gives 0.
    ''' </summary>
    Public stp_deci As Integer
    ''' <summary>
    ''' DecimalSales (mf1 position 224) and deciStock (mf1 position 30) are read the same way, as
    ''' Val of one character, so each lies between 0 and 9.
    ''' </summary>
    Public stp_DecimalSales As Integer
    Public stp_deciStock As Integer
    Public stp_DeletedItems As String
    Public stp_DiscAfter As String
    Public stp_EcessOnGross As String
    Public stp_Excise As String
    Public stp_ExciseAccount As String
    Public stp_ExciseAsService As String
    Public stp_ExciseInclusiveExclusive As String
    Public stp_ExciseItemWise As String
    Public stp_ExciseOnMrpOrRate As String
    Public stp_ExciseRound As String
    Public stp_ExtraChargeTax As String
    Public stp_FCMNotificationToCustomer As String
    Public stp_FCMNotificationToOwner As String
    Public stp_FormatFromSeriesSALE As String
    Public stp_GroupOfAccounts As String
    Public stp_GSTcompositionSystem As String
    Public stp_HEcessOnGross As String
    Public stp_ImageCategarytoServer As String
    Public stp_InvoiceNoBases As String
    Public stp_ItemCodeAutoGenerate As String
    Public stp_ItemDiscount1AsInclusive As String
    Public stp_ItemDiscountShowInPOS As String
    Public stp_ItemInHindi As String
    Public stp_ItemWiseExpensesAsk As String
    Public stp_LBT As String
    Public stp_LessBillSystemRequired As String
    Public stp_LogBook As String
    Public stp_MaintainStockItems As String
    Public stp_MarkCheckBill As String
    Public stp_MarkCheckItem As String
    Public stp_MultiAdjustmentCashReceived As String
    Public stp_MultiQuantityOnConversionBase As String
    Public stp_MultiUnitBill As String
    Public stp_NumtoAlpha As String
    Public stp_OpticalPower As String
    ''' <summary>
    ''' The three othEffect flags are consecutive characters 6, 7 and 8 of mf1.
    ''' </summary>
    Public stp_othEffect1 As String
    Public stp_othEffect2 As String
    Public stp_othEffect3 As String
    Public stp_OtherIssueInAccounts As String
    Public stp_OtherIssueNotInLogBook As String
    Public stp_OtherReceiveInAccounts As String
    Public stp_OutstandingVaribale As String
    Public stp_PrintToPDF As String
    Public stp_PurchaseAndCostFromBills As String
    Public stp_QtyInLedger As String
    ''' <summary>
    ''' stp_RateOnUnit is compared with "2" in Vat_Message to pick the per-pack MRP. Any other
    ''' character, including an empty one, takes the per-unit path.
    ''' </summary>
    Public stp_RateOnUnit As String
    Public stp_RatesFrom As String
    Public stp_RoundOffSalesIssue As String
    Public stp_SaleReturnToPurchaseRate As String
    Public stp_SalInExAccount As String
    Public stp_Series_Sale As String
    Public stp_ShoeDistributorsWorking As String
    Public stp_ShowStockInSecondUnitIfConv As String
    Public stp_SizeStockMRPwise As String
    Public stp_StockInUnit As String
    Public stp_StockNegative As String
    ''' <summary>
    ''' stp_Store takes two characters, positions 78 and 79 of mf1. It sits between stp_Excise at 77
    ''' and stp_StoreAsk at 80, so widening it would overlap those flags.
    ''' </summary>
    Public stp_Store As String
    Public stp_StoreAsk As String
    Public stp_StoreItemWise_AutoSelection As String
    Public stp_StoreItemWise_OtherAccount As String
    Public stp_StoreItemWise_StoreCode As String
    Public stp_TaxColumnInPosBilling As String
    Public stp_TaxInOthIssue As String
    Public stp_TaxOnMargin As String
    Public stp_VatWithGST As String
    ''' <summary>
    ''' The volume discount flags use adjacent mf1 positions: Ask at 97, then 1, 2 and AB at 98, 99
    ''' and 100.
    ''' </summary>
    Public stp_VolumeDis1 As String
    Public stp_VolumeDis2 As String
    Public stp_VolumeDisAB As String
    Public stp_VolumeDisAsk As String
    Public stp_WeldaLioDiscountType As String
    Public stp_WhatsAppCompanyInfo As String
    Public stp_WhatsAppUsingWebOrDesktop As String
    ''' <summary>
    ''' The four width fields come from the plain columns amtW, batchW, qtyW and rateW through Val.
    ''' A null or non-numeric value gives 0, and text with a numeric start such as "12px" gives 12.
    ''' </summary>
    Public stp_WidthAmountInTransaction As Integer
    Public stp_WidthBatchInTransaction As Integer
    Public stp_WidthQtyInTransaction As Integer
    Public stp_WidthRateInTransaction As Integer
    Public stp_withitemintransaction As String
    ''' <summary>
    ''' currencyFormat is rebuilt by Load_Setups from stp_deci, after all rows have been read.
    ''' </summary>
    Public currencyFormat As String

    ''' <summary>
    ''' Load_Setups leaves the ftp_ fields untouched, so they keep whatever values were last
    ''' assigned to them.
    ''' </summary>
    Public ftp_PixelLine As Integer
    Public ftp_TotLine As Integer
    Public ftp_itemLine As Integer
    Public ftp_headLine As Integer
    Public ftp_footLine As Integer
    Public ftp_FWDLine As Integer
    Public ftp_LeftMargin As Integer
    Public ftp_PrintCopies As Integer
    Public ftp_TopMargin As Int16
    Public ftp_MergeOn As String
    Public ftp_CopyName1 As String
    Public ftp_CopyName2 As String
    Public ftp_CopyName3 As String
    Public ftp_CopyName4 As String
    Public ftp_CopyName5 As String
    Public ftp_CopyName6 As String
    Public ftp_CopyName7 As String
    Public ftp_CopyName8 As String
    Public ftp_CopyName9 As String
    Public ftp_SR_FromColumn As Integer
    Public ftp_SR_Head As String
    Public ftp_SRWS_Head As String
    Public ftp_REPL_Head As String
    Public ftp_SpaceBtGrandTotal As String
    Public ftp_PrinterPort As String
    Public ftp_PrinterName As String
    Public ftp_SpaceBtSundriesTotal As String
    Public ftp_IndexOn As String
    Public ftp_IndexHeadPrint As String
    Public ftp_IndexHeadPrintColumn As String
    Public ftp_IndexSubTotal As String
    Public ftp_IndexSeperatePrint As String
    Public ftp_DupliHoriCol As String
    Public ftp_DupliHoriHead1 As String
    Public ftp_DupliHoriHead2 As String
    Public ftp_DupliVertRow As String
    Public ftp_DupliVertHead1 As String
    Public ftp_DupliVertHead2 As String
    Public ftp_Dmp As String
    Public ftp_PageSize As String
    Public ftp_PageOrt As String
    Public ftp_MergeOnBases As String
    Public ftp_MergePrintBase As String
    Public ftp_MergePrintPos As String
    Public ftp_MergeHowMany As String
    Public ftp_RemarkPrintBase As String
    Public ftp_RemarkPrintPos As String
    Public ftp_CopyNameActuleBases As String
    Public ftp_RemarkAuto1 As String
    Public ftp_RemarkAuto2 As String
    Public ftp_RemarkAuto3 As String
    Public ftp_RemarkAuto4 As String
    Public ftp_RemarkAuto5 As String
    Public ftp_RemarkAuto6 As String
    Public ftp_RemarkAuto7 As String
    Public ftp_RemarkAuto8 As String
    Public ftp_TaxHeading As String
    Public ftp_RetailHeading As String
    Public ftp_SaleInvoiceHeading As String
    Public ftp_SaleChallanHeading As String
    Public ftp_PurchaseInvoiceHeading As String
    Public ftp_PurchaseChallanHeading As String
    Public ftp_SaleRetrunInvoiceHeading As String
    Public ftp_SaleRetrunChallanHeading As String
    Public ftp_PurchaseReturnInvoiceHeading As String
    Public ftp_PurchaseReturnChallanHeading As String
    Public ftp_SaleWRInvoiceHeading As String
    Public ftp_SaleWRChallanHeading As String
    Public ftp_PurchaseWRInvoiceHeading As String
    Public ftp_PurchaseWRChallanHeading As String
    Public ftp_RIInvoiceHeading As String
    Public ftp_RIChallanHeading As String
    Public ftp_RRInvoiceHeading As String
    Public ftp_RRChallanHeading As String
    Public ftp_OtherIssueHeading As String
    Public ftp_OtherREceiveHeading As String
    Public ftp_SaleOrderHeading As String
    Public ftp_PurchaseOrderHeading As String
    Public ftp_PageSizeToConverted As String
    Public ftp_HsnWiseSummary As String
    Public ftp_HsnWiseSummaryDigit As String
    Public ftp_ShowPrintableArea As String
    Public ftp_UnbilledAmountVariablePrint As String
    Public ftp_SubTotalSeprateTPEprint As String
    Public ftp_DiscountSeprateTPEprint As String
    Public ftp_ChallanNoItemWisePrint As String
    Public ftp_ChallanDtItemWisePrint As String
    Public ftp_ChallanNoDtItemWisePrint As String
    Public ftp_GodwonNameInPrint As String
    Public ftp_EntryByInPrint As String
    Public ftp_EntryEditByPrint As String
    Public ftp_VatMessagePrint As String
    Public ftp_DiscountMessagePrint As String
    Public ftp_VolumeDis1TotalPrint As String
    Public ftp_VolumeDis2TotalPrint As String
    Public ftp_VolumeDis12TotalPrint As String
    Public ftp_SalManNamePrint As String
    Public ftp_SalManMobilePrint As String
    Public ftp_SaleShortNamePrint As String
    Public ftp_SaleNamePrint As String
    Public ftp_LedgerBalancePrint As String
    Public ftp_LedgerBalanceDueBeforePrint As String
    Public ftp_AreaPrint As String
    Public ftp_RoutPrint As String

    ''' <summary>
    ''' Reads slipno: row 1 gives the stp_ flags by position, row 2 the PDF setting. The currency
    ''' patterns follow stp_deci, the number of decimals.
    ''' </summary>
    Public Sub Load_Setups()
        ' The connection is created outside the Try, so the Close after the Try block can still
        ' reach it when opening or reading fails.
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        Try
            conn.Open()
            ' Sorting by srno means row 1 is read before row 2. The two rows set different fields,
            ' so neither overwrites the other.
            Dim mydata As New OleDb.OleDbDataAdapter("select * from slipno order by srno", conn)
            Dim dt As New DataTable
            mydata.Fill(dt)
            For Each sRow As DataRow In dt.Rows
                ' Concatenating String.Empty turns a null srno into "", and Val reads that as 0.
                ' Such rows, like any srno other than 1 or 2, are skipped. If several rows carry
                ' srno 1, the last one read sets the fields.
                If Val(sRow("srno") & String.Empty) = 1 Then
                    ' Mid is 1-based, so position 3 is the third character of mf1. ToString turns
                    ' a null mf1 into "". Mid with a start past the end returns "" rather than
                    ' failing, so a short flag string leaves the later flags empty instead of
                    ' raising an error.
                    stp_askbatch = Mid(sRow("mf1").ToString, 3, 1)
                    stp_AskExp = Mid(sRow("mf1").ToString, 19, 1)
                    stp_AskMfd = Mid(sRow("mf1").ToString, 45, 1)
                    stp_AutoSelectBatch = Mid(sRow("mf1").ToString, 211, 1)
                    ' Positions in mf8 are counted from its own first character, independently of
                    ' mf1. Position 57 here is unrelated to position 57 of mf1.
                    stp_BagWeightInTransaction = Mid(sRow("mf8").ToString, 57, 1)
                    stp_Barcode = Mid(sRow("mf1").ToString, 31, 1)
                    ' stp_BarcodeQty takes the whole mf7 value rather than one character, with a
                    ' null value turned into an empty string.
                    stp_BarcodeQty = sRow("mf7") & String.Empty
                    stp_BatchHeading = Mid(sRow("mf3").ToString, 1, 5)
                    stp_BillRate = Mid(sRow("mf1").ToString, 24, 1)
                    stp_ConversionFromBatch = Mid(sRow("mf8").ToString, 5, 1)
                    stp_CurrencyName = Mid(sRow("currencyN").ToString, 1, 20)
                    stp_CurrencySubName = Mid(sRow("currencySn").ToString, 1, 20)
                    stp_CurrencySymbol = Mid(sRow("mf8").ToString, 45, 1)
                    stp_CustomerMobileInPOSBilling = Mid(sRow("mf8").ToString, 172, 1)
                    ' Val of one character gives its digit: "2" gives 2, and a letter or empty
                    ' string gives 0. The Double result is stored in the Integer field.
                    stp_deci = Val(Mid(sRow("mf1").ToString, 5, 1))
                    stp_DecimalSales = Val(Mid(sRow("mf1").ToString, 224, 1))
                    stp_deciStock = Val(Mid(sRow("mf1").ToString, 30, 1))
                    stp_DeletedItems = Mid(sRow("mf1").ToString, 105, 1)
                    stp_DiscAfter = Mid(sRow("mf1").ToString, 82, 1)
                    stp_EcessOnGross = Mid(sRow("mf8").ToString, 55, 1)
                    stp_Excise = Mid(sRow("mf1").ToString, 77, 1)
                    stp_ExciseAccount = Mid(sRow("mf1").ToString, 125, 1)
                    stp_ExciseAsService = Mid(sRow("mf1").ToString, 137, 1)
                    stp_ExciseInclusiveExclusive = Mid(sRow("mf8").ToString, 62, 1)
                    stp_ExciseItemWise = Mid(sRow("mf8").ToString, 127, 1)
                    stp_ExciseOnMrpOrRate = Mid(sRow("mf1").ToString, 233, 1)
                    stp_ExciseRound = Mid(sRow("mf8").ToString, 39, 1)
                    stp_ExtraChargeTax = Mid(sRow("mf8").ToString, 128, 1)
                    stp_FCMNotificationToCustomer = Mid(sRow("mf8").ToString, 153, 1)
                    stp_FCMNotificationToOwner = Mid(sRow("mf8").ToString, 154, 1)
                    stp_FormatFromSeriesSALE = Mid(sRow("mf8").ToString, 77, 1)
                    stp_GroupOfAccounts = Mid(sRow("mf1").ToString, 230, 1)
                    stp_GSTcompositionSystem = Mid(sRow("mf8").ToString, 133, 1)
                    stp_HEcessOnGross = Mid(sRow("mf8").ToString, 56, 1)
                    stp_ImageCategarytoServer = Mid(sRow("mf8").ToString, 16, 1)
                    stp_InvoiceNoBases = Mid(sRow("mf8").ToString, 78, 1)
                    stp_ItemCodeAutoGenerate = Mid(sRow("mf1").ToString, 164, 1)
                    stp_ItemDiscount1AsInclusive = Mid(sRow("mf8").ToString, 116, 1)
                    stp_ItemDiscountShowInPOS = Mid(sRow("mf8").ToString, 178, 1)
                    stp_ItemInHindi = Mid(sRow("mf1").ToString, 149, 1)
                    stp_ItemWiseExpensesAsk = Mid(sRow("mf8").ToString, 145, 1)
                    stp_LBT = Mid(sRow("mf1").ToString, 136, 1)
                    stp_LessBillSystemRequired = Mid(sRow("mf8").ToString, 167, 1)
                    stp_LogBook = Mid(sRow("mf1").ToString, 114, 1)
                    stp_MaintainStockItems = Mid(sRow("mf1").ToString, 207, 1)
                    stp_MarkCheckBill = Mid(sRow("mf1").ToString, 117, 1)
                    stp_MarkCheckItem = Mid(sRow("mf1").ToString, 116, 1)
                    stp_MultiAdjustmentCashReceived = Mid(sRow("mf8").ToString, 113, 1)
                    stp_MultiQuantityOnConversionBase = Mid(sRow("mf8").ToString, 136, 1)
                    stp_MultiUnitBill = Mid(sRow("mf1").ToString, 18, 1)
                    ' numAlpha is cut to its first 20 characters, like the currency names.
                    stp_NumtoAlpha = Mid(sRow("numAlpha").ToString, 1, 20)
                    stp_OpticalPower = Mid(sRow("mf1").ToString, 60, 1)
                    stp_othEffect1 = Mid(sRow("mf1").ToString, 6, 1)
                    stp_othEffect2 = Mid(sRow("mf1").ToString, 7, 1)
                    stp_othEffect3 = Mid(sRow("mf1").ToString, 8, 1)
                    stp_OtherIssueInAccounts = Mid(sRow("mf8").ToString, 47, 1)
                    stp_OtherIssueNotInLogBook = Mid(sRow("mf8").ToString, 115, 1)
                    stp_OtherReceiveInAccounts = Mid(sRow("mf8").ToString, 48, 1)
                    stp_OutstandingVaribale = Mid(sRow("mf8").ToString, 67, 1)
                    stp_PurchaseAndCostFromBills = Mid(sRow("mf8").ToString, 140, 1)
                    stp_QtyInLedger = Mid(sRow("mf8").ToString, 68, 1)
                    stp_RateOnUnit = Mid(sRow("mf1").ToString, 39, 1)
                    stp_RatesFrom = Mid(sRow("mf1").ToString, 22, 1)
                    stp_RoundOffSalesIssue = Mid(sRow("mf8").ToString, 20, 1)
                    stp_SaleReturnToPurchaseRate = Mid(sRow("mf8").ToString, 107, 1)
                    stp_SalInExAccount = Mid(sRow("mf1").ToString, 171, 1)
                    stp_Series_Sale = Mid(sRow("mf1").ToString, 62, 1)
                    stp_ShoeDistributorsWorking = Mid(sRow("mf8").ToString, 179, 1)
                    stp_ShowStockInSecondUnitIfConv = Mid(sRow("mf8").ToString, 99, 1)
                    stp_SizeStockMRPwise = Mid(sRow("mf8").ToString, 149, 1)
                    stp_StockInUnit = Mid(sRow("mf1").ToString, 61, 1)
                    stp_StockNegative = Mid(sRow("mf1").ToString, 81, 1)
                    stp_Store = Mid(sRow("mf1").ToString, 78, 2)
                    stp_StoreAsk = Mid(sRow("mf1").ToString, 80, 1)
                    stp_StoreItemWise_AutoSelection = Mid(sRow("mf8").ToString, 13, 1)
                    stp_StoreItemWise_OtherAccount = Mid(sRow("mf8").ToString, 14, 1)
                    stp_StoreItemWise_StoreCode = Mid(sRow("mf8").ToString, 15, 1)
                    stp_TaxColumnInPosBilling = Mid(sRow("mf8").ToString, 227, 1)
                    stp_TaxInOthIssue = Mid(sRow("mf1").ToString, 85, 1)
                    stp_TaxOnMargin = Mid(sRow("mf8").ToString, 157, 1)
                    stp_VatWithGST = Mid(sRow("mf8").ToString, 160, 1)
                    stp_VolumeDis1 = Mid(sRow("mf1").ToString, 98, 1)
                    stp_VolumeDis2 = Mid(sRow("mf1").ToString, 99, 1)
                    stp_VolumeDisAB = Mid(sRow("mf1").ToString, 100, 1)
                    stp_VolumeDisAsk = Mid(sRow("mf1").ToString, 97, 1)
                    stp_WeldaLioDiscountType = Mid(sRow("mf8").ToString, 159, 1)
                    stp_WhatsAppCompanyInfo = Mid(sRow("mf8").ToString, 166, 1)
                    stp_WhatsAppUsingWebOrDesktop = Mid(sRow("mf8").ToString, 193, 1)
                    ' Unlike the flags, the widths are whole column values, so they can exceed 9.
                    stp_WidthAmountInTransaction = Val(sRow("amtW") & String.Empty)
                    stp_WidthBatchInTransaction = Val(sRow("batchW") & String.Empty)
                    stp_WidthQtyInTransaction = Val(sRow("qtyW") & String.Empty)
                    stp_WidthRateInTransaction = Val(sRow("rateW") & String.Empty)
                    stp_withitemintransaction = Mid(sRow("mf1").ToString, 4, 1)
                ElseIf Val(sRow("srno") & String.Empty) = 2 Then
                    ' Only the srno 2 row sets stp_PrintToPDF, trimmed of surrounding spaces.
                    ' Without such a row the field keeps whatever value it had before.
                    stp_PrintToPDF = Trim(sRow("misc17") & String.Empty)
                End If
            Next
            ' For example, stp_deci 2 gives "##,##,##,##,##,##0.00" and stp_deci 0 leaves no zeros
            ' after the point. In .NET custom formats the commas only switch grouping on, and the
            ' group sizes come from the current culture. This line runs after the loop, so a
            ' failure while reading skips it and currencyFormat keeps its previous value.
            currencyFormat = "##,##,##,##,##,##0." & New String(CChar("0"), stp_deci)
        Catch ex As Exception
            ' Any failure is shown as a message box with the full exception text and is then
            ' swallowed. Fields assigned before the failure keep their new values, and the rest
            ' keep their old ones.
            MsgBox(ex.ToString)
        End Try
        ' Close runs both on success and after a caught failure. Closing a connection that never
        ' opened raises no error.
        conn.Close()
    End Sub
End Module
