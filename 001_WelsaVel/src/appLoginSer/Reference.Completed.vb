' The routine completion pieces of the generated proxy: the callback fields, events, handler
' delegates and event-args classes that its <Op>Async methods and On<Op>OperationCompleted
' callbacks use, written in the same shape as the proxy's existing ones; and, where no part of the
' client class carries it, its WebServiceBinding attribute, without which the proxy cannot be created.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace appLoginSer

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="appLoginSer1Soap", [Namespace]:="https://api.welsavel.com/v1/")>  _
    Partial Public Class appLoginSer1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each …OperationCompleted field in this run holds at most one SendOrPostCallback, a
        ''' delegate whose target takes a single Object argument. They are instance fields, so two
        ''' appLoginSer1 objects never share a callback. Being Private in a Partial class, they are
        ''' visible to every declaration of appLoginSer1 and to no other type.
        ''' </summary>
        Private SetFavorite_JsonOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Like every field in this run, it has no initializer, so it starts as Nothing. Any code
        ''' that invokes one of these fields must test for Nothing first, or the call throws
        ''' NullReferenceException.
        ''' </summary>
        Private GetFavorite_JsonOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Only the shared spelling of the name links this field to its operation. The compiler
        ''' does not connect loginCustomer_DemoOperationCompleted to
        ''' loginCustomer_DemoCompletedEventHandler or to its event-args class below, so renaming
        ''' one means renaming every use by hand.
        ''' </summary>
        Private loginCustomer_DemoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' SendOrPostCallback is also the delegate type that SynchronizationContext.Post and
        ''' AsyncOperation.PostOperationCompleted accept. When a field's delegate is passed through
        ''' either of them, its target runs on that context, for example a Windows Forms UI thread,
        ''' not on the thread that received the reply.
        ''' </summary>
        Private GetCatrgaryOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItems_CatWiseOperationCompleted As System.Threading.SendOrPostCallback

        Private AddItemsBySupplierOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Visual Basic names are case-insensitive, so a new field spelled
        ''' Set_FavoriteOperationCompleted would collide with this one as a duplicate declaration.
        ''' SetFavorite_JsonOperationCompleted near the top of the run is distinct because its
        ''' letters differ, not just its case.
        ''' </summary>
        Private set_favoriteOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' None of these fields is ReadOnly, so a delegate stored once can be replaced later.
        ''' Assigning a new delegate overwrites the old one and does not add to it, unlike handlers
        ''' attached to an event with AddHandler.
        ''' </summary>
        Private get_favoriteOperationCompleted As System.Threading.SendOrPostCallback

        Private Set_Favorite_Solrilor_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_Favorite_Solrilor_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private set_cartOperationCompleted As System.Threading.SendOrPostCallback

        Private get_cartOperationCompleted As System.Threading.SendOrPostCallback

        Private get_cart_finalOperationCompleted As System.Threading.SendOrPostCallback

        Private get_cart_supplierOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtWLTS_JalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtWLTS_RenreLixOperationCompleted As System.Threading.SendOrPostCallback

        Private Mygogoupi_initiatedOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtBalanceNew_JalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtBalanceOrder_JalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtStatement_renrelixOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtCode_JalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtCodeValid_JalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtStores_JalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtStores_RenreLixOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtDelevery_JalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtPromoApply_RenreLixOperationCompleted As System.Threading.SendOrPostCallback

        Private SetDiscountStructureRenrelixOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDiscountStructureRenrelix_WeldaLioOperationCompleted As System.Threading.SendOrPostCallback

        Private SetItemEnableRenrelixOperationCompleted As System.Threading.SendOrPostCallback

        Private SetStoreCodeUserWiseRenrelixOperationCompleted As System.Threading.SendOrPostCallback

        Private SetRenrelixPayKittyOperationCompleted As System.Threading.SendOrPostCallback

        Private SendDisNotificationRenreLixOperationCompleted As System.Threading.SendOrPostCallback

        Private GetGoGopay_CardPlanesOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWavesApp_PlanesOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtknsOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjpaystsOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjwavestknsOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjwavespaystsOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateTransactionPineLabsOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTransactionStatusPineLabsOperationCompleted As System.Threading.SendOrPostCallback

        Private CancleTransactionPineLabsOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItems_RenreLixPriceListOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItems_Size_RenreLixPriceListOperationCompleted As System.Threading.SendOrPostCallback

        Private EWB_EINV_BalanceOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' sendFCMData and SendFCMDataNew below have separate fields, so a callback stored for one
        ''' operation never lands in the other's field. The sendFCMData args class further down
        ''' reads its reply back as a String.
        ''' </summary>
        Private sendFCMDataOperationCompleted As System.Threading.SendOrPostCallback

        Private SendFCMDataNewOperationCompleted As System.Threading.SendOrPostCallback

        Private SendFCMData_RenrelixPaymentfromWavesOperationCompleted As System.Threading.SendOrPostCallback

        Private WOTPVerifyPermissionOperationCompleted As System.Threading.SendOrPostCallback

        Private WM_LoginListOperationCompleted As System.Threading.SendOrPostCallback

        Private GetEVSANO_LicDetailOperationCompleted As System.Threading.SendOrPostCallback

        Private GetPurchaseFrom_EVSANOOperationCompleted As System.Threading.SendOrPostCallback

        Private GetPurchaseFrom_EVSANO_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetNewMrpListFrom_EVSANOOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadMyTrans_WelsaVelOperationCompleted As System.Threading.SendOrPostCallback

        Private GetMyTrans_WelsaVelOperationCompleted As System.Threading.SendOrPostCallback

        Private DeleteMyTrans_WelsaVelOperationCompleted As System.Threading.SendOrPostCallback

        Private GetPurchaseFrom_WelsaVelOperationCompleted As System.Threading.SendOrPostCallback

        Private SetAppInvoiceDetailsTo_EVSANOOperationCompleted As System.Threading.SendOrPostCallback

        Private SetInvoiceDetailsTo_EVSANOOperationCompleted As System.Threading.SendOrPostCallback

        Private GetPriceListFrom_EVSANOOperationCompleted As System.Threading.SendOrPostCallback

        Private GetClosingStockFrom_EVSANOOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateEVSANO_ItemListForBarcodesOperationCompleted As System.Threading.SendOrPostCallback

        Private GetInvoiceDetailsFrom_EVSANOOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateEVSANO_BarcodesToItemListOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateCompanyOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateException_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateStatusOfInvoiceOperationCompleted As System.Threading.SendOrPostCallback

        Private GetStatusOfInvoiceOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_MasterOrders_ChallanOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_SecondryOrders_ChallanOperationCompleted As System.Threading.SendOrPostCallback

        Private Update_Challan_To_BillOperationCompleted As System.Threading.SendOrPostCallback

        Private Update_Challan_To_Bill_jsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetLedgers_WithStatusOperationCompleted As System.Threading.SendOrPostCallback

        Private GetTables_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateMainFile_AccountingVoucherOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateMainFile_AccountingVoucher_jsonOperationCompleted As System.Threading.SendOrPostCallback

        Private Check_InvoiceNoOperationCompleted As System.Threading.SendOrPostCallback

        Private Update_NewCustomerfromAppOperationCompleted As System.Threading.SendOrPostCallback

        Private Insert_NewBusinessfromAppOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_WeldaLioCustomerInfoOperationCompleted As System.Threading.SendOrPostCallback

        Private Update_WeldaLioBillingOperationCompleted As System.Threading.SendOrPostCallback

        Private OnlineConvertTransactionOperationCompleted As System.Threading.SendOrPostCallback

        Private CustLoginUsesOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadRegistration_NewOperationCompleted As System.Threading.SendOrPostCallback

        Private DownloadRegistration_NewOperationCompleted As System.Threading.SendOrPostCallback

        Private ChangeStatusRegistration_NewOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadCallLogOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCallLogOperationCompleted As System.Threading.SendOrPostCallback

        Private get_cart_supplier_finalOperationCompleted As System.Threading.SendOrPostCallback

        Private set_cart_final_retailerOperationCompleted As System.Threading.SendOrPostCallback

        Private set_cart_final_supplierOperationCompleted As System.Threading.SendOrPostCallback

        Private delete_favorite_retailerOperationCompleted As System.Threading.SendOrPostCallback

        Private delete_cart_retailerOperationCompleted As System.Threading.SendOrPostCallback

        Private delete_cart_supplierOperationCompleted As System.Threading.SendOrPostCallback

        Private get_orderlist_agentOperationCompleted As System.Threading.SendOrPostCallback

        Private set_cart_final_retailer_DownloadedOperationCompleted As System.Threading.SendOrPostCallback

        Private deviceid_setblankOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadDataToServerOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This field differs from the one just above only by its suffix, which is enough for two
        ''' distinct declarations. The matching args classes below differ too: this operation's
        ''' reads a String, while getDataFromServer_QueryExecution's reads a DataSet.
        ''' </summary>
        Private UploadDataToServer_QueryExecutionOperationCompleted As System.Threading.SendOrPostCallback

        Private getDataFromServer_QueryExecutionOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The six UploadData_… fields that start here match by name the six args classes below
        ''' whose Result is Boolean. Their completions therefore hand back a True/False value, not
        ''' text or tables.
        ''' </summary>
        Private UploadData_ItemInsertOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadData_BatchInsertOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadData_InventoryEntryInsertOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadData_AccountsVouchersInsertOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadData_AccountsPendInsertOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadData_AccountsPendingsInsertOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadImagefileOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadImagefile_AddvertiseOperationCompleted As System.Threading.SendOrPostCallback

        Private GetImagefile_AddvertiseOperationCompleted As System.Threading.SendOrPostCallback

        Private DeleteImagefile_AddvertiseOperationCompleted As System.Threading.SendOrPostCallback

        Private KOTPSendNorriReloLDOperationCompleted As System.Threading.SendOrPostCallback

        Private WOTPSendNorriRelOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' WOTPVerifyDevice and WOTPVerifyPermission keep separate callbacks. The args classes of
        ''' both read their reply as a String, so a handler written for one result shape fits
        ''' either.
        ''' </summary>
        Private WOTPVerifyDeviceOperationCompleted As System.Threading.SendOrPostCallback

        Private SmsSendNorriRelOperationCompleted As System.Threading.SendOrPostCallback

        Private CreditBillOTP_SendOperationCompleted As System.Threading.SendOrPostCallback

        Private CreditBillOTP_VarifyOperationCompleted As System.Threading.SendOrPostCallback

        Private Set_WavesMacAddOperationCompleted As System.Threading.SendOrPostCallback

        Private Send_WhatsApp_Template_BusinessApiOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWhatsAppApi_BalanceOperationCompleted As System.Threading.SendOrPostCallback

        Private SetOTPStatusNorriRelOperationCompleted As System.Threading.SendOrPostCallback

        Private GetOTPStatusNorriRelOperationCompleted As System.Threading.SendOrPostCallback

        Private KOTPSendWavesOperationCompleted As System.Threading.SendOrPostCallback

        Private SetDeviceFcmIdOperationCompleted As System.Threading.SendOrPostCallback

        Private SetVersionCodeOperationCompleted As System.Threading.SendOrPostCallback

        Private ForgotSendWavesOperationCompleted As System.Threading.SendOrPostCallback

        Private SendNorriRelMessageOperationCompleted As System.Threading.SendOrPostCallback

        Private BalanceNorriRelMessageOperationCompleted As System.Threading.SendOrPostCallback

        Private GetLskjtconusOperationCompleted As System.Threading.SendOrPostCallback

        Private LoginJalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LskjtBalance_JalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateMainFile_Cart_JalreDex_OldOperationCompleted As System.Threading.SendOrPostCallback

        Private GetRenreLixReferEarnMessageOperationCompleted As System.Threading.SendOrPostCallback

        Private KOTPSendWaves_EnrollJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private SetgogopaympinOperationCompleted As System.Threading.SendOrPostCallback

        Private SetgogopayCardStatusOperationCompleted As System.Threading.SendOrPostCallback

        Private KOTPSendJalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private RegisterJalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private fbJalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateProfileJalreDexOperationCompleted As System.Threading.SendOrPostCallback

        Private LoginJalreDexNewOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDetailByQrCodeOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDetailByMobileOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCategory_RENRELIXOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCategory_RENRELIX_refreshOperationCompleted As System.Threading.SendOrPostCallback

        Private GetGroupsJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemsMatrixOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemsMatrixMasterDetailsOperationCompleted As System.Threading.SendOrPostCallback

        Private GetKitchensJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetKitchensPendingListJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private SetKitchensJson_StatusOfPendingOperationCompleted As System.Threading.SendOrPostCallback

        Private UnSetKitchensFromKitchenDisplayOperationCompleted As System.Threading.SendOrPostCallback

        Private GetVehicleDetailsOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemsSizeOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemsSizeJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private SetItemSizeBarcode_jsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetParchaDetailOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemProfileOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemProfileJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetLedgerProfileOperationCompleted As System.Threading.SendOrPostCallback

        Private GetProductsByTokenOperationCompleted As System.Threading.SendOrPostCallback

        Private GetParchaDetailNewOperationCompleted As System.Threading.SendOrPostCallback

        Private GetParchaDetailJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetRDreportOperationCompleted As System.Threading.SendOrPostCallback

        Private GetRDreport_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDiscountReportOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDiscountReport_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDiscountReport_NewJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDiscountReport_NewJson_GroupWiseOperationCompleted As System.Threading.SendOrPostCallback

        Private GetDiscountReport_OLDOperationCompleted As System.Threading.SendOrPostCallback

        Private GetUserCollectionReportOperationCompleted As System.Threading.SendOrPostCallback

        Private getDispatchReportOperationCompleted As System.Threading.SendOrPostCallback

        Private getDispatchReport_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetBillsNotSaveInInventoryJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWineStoreLiftingReportOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWineStoreLiftingReport_ManufOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWineStoreLiftingReport_Manuf_TotalOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemTransactionOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemTransactionBatchOperationCompleted As System.Threading.SendOrPostCallback

        Private GetReOrderReportOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemTransaction_jsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemTransactionBatch_jsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetReceiptsOperationCompleted As System.Threading.SendOrPostCallback

        Private GetEntryBooksOperationCompleted As System.Threading.SendOrPostCallback

        Private GetPDCOperationCompleted As System.Threading.SendOrPostCallback

        Private GetInventoryVoucherOperationCompleted As System.Threading.SendOrPostCallback

        Private GetInventoryVoucher_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetAccountingVoucherOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchaseOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchase_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchaseForDayOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchaseForDay_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchaseForMonthOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchaseForMonth_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesDiscountedOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesDiscounted_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchaseSummaryOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchaseByMeOperationCompleted As System.Threading.SendOrPostCallback

        Private GetInventoryVoucherByMeOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSalesPurchase_OnlyLedgerOperationCompleted As System.Threading.SendOrPostCallback

        Private GetReceipts_OnlyLedgerOperationCompleted As System.Threading.SendOrPostCallback

        Private GetPDC_OnlyLedgerOperationCompleted As System.Threading.SendOrPostCallback

        Private GetModifyAuthenticationBySuperWiserOperationCompleted As System.Threading.SendOrPostCallback

        Private GetOnlineCustomersOperationCompleted As System.Threading.SendOrPostCallback

        Private DesignGraphsOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Visual Basic ignores the lower-case start of names such as getVersionOperationCompleted.
        ''' Reflection lookups such as Type.GetField are case-sensitive by default, though, and
        ''' would need this exact spelling.
        ''' </summary>
        Private getVersionOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCustomers_ArrayOperationCompleted As System.Threading.SendOrPostCallback

        Private mySupportOperationCompleted As System.Threading.SendOrPostCallback

        Private MySupportJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetMySupportOperationCompleted As System.Threading.SendOrPostCallback

        Private GetMySupportJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateMainFileOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_MasterOrdersOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_MasterOrders_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_SecondryOrders_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_ToolCalc_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCategoryWithItemsOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCategoryWithItems_JsonOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCategory_WavesOperationCompleted As System.Threading.SendOrPostCallback

        Private GetItemsNewOperationCompleted As System.Threading.SendOrPostCallback

        Private SetcartWavesOperationCompleted As System.Threading.SendOrPostCallback

        Private GetcartWavesOperationCompleted As System.Threading.SendOrPostCallback

        Private SetWavesAddressOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWavesAddressOperationCompleted As System.Threading.SendOrPostCallback

        Private SetWavesAddressDefaultOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWavesOrdersforDeliveryOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWavesOrdersforDelivery_DetailsOperationCompleted As System.Threading.SendOrPostCallback

        Private GetGstCalculationOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateMainFile_ChallanOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateMainFile_ChallanJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private PrintInventoryVoucherOperationCompleted As System.Threading.SendOrPostCallback

        Private PrintInventoryVoucherJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private PrintSingleLedgerOperationCompleted As System.Threading.SendOrPostCallback

        Private PrintOutStandingOperationCompleted As System.Threading.SendOrPostCallback

        Private Update_LedgerBalanceMethodOperationCompleted As System.Threading.SendOrPostCallback

        Private Update_AcGroupsBalanceMethodOperationCompleted As System.Threading.SendOrPostCallback

        Private GetAddOnn_VariFicationOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_ServerDetailsOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_EwayBillDetailsOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_GSTRLoginDetailsOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_EInvoiceLoginDetailsOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_SearchGSTINOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_DateTimeCurrentOperationCompleted As System.Threading.SendOrPostCallback

        Private Set_ApiConsumeEWBOperationCompleted As System.Threading.SendOrPostCallback

        Private Set_ApiConsumeEInvoiceOperationCompleted As System.Threading.SendOrPostCallback

        Private Get_ApiUserBalanceOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' loginOperationCompleted and LoginJsonOperationCompleted are separate fields despite the
        ''' shared stem. The loginCompletedEventArgs class below shows that login's completion
        ''' exposes its reply as a DataSet.
        ''' </summary>
        Private loginOperationCompleted As System.Threading.SendOrPostCallback

        Private LoginJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private loginListOperationCompleted As System.Threading.SendOrPostCallback

        Private LoginListJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private LoginTokenWiseOperationCompleted As System.Threading.SendOrPostCallback

        Private SetLedgerQrJsonOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateCustomerSalesMan_AppLoginOperationCompleted As System.Threading.SendOrPostCallback

        Private DeleteCustomerSalesMan_AppLoginOperationCompleted As System.Threading.SendOrPostCallback

        Private GetStatusCustomerSalesMan_AppLoginOperationCompleted As System.Threading.SendOrPostCallback

        Private GetListStatusCustomerSalesMan_AppLoginOperationCompleted As System.Threading.SendOrPostCallback

        Private GetHomeDataOperationCompleted As System.Threading.SendOrPostCallback

        Private GetHomeDataNewOperationCompleted As System.Threading.SendOrPostCallback

        Private GetUserPowersForEditOperationCompleted As System.Threading.SendOrPostCallback

        Private SetUserSettingsEditedOperationCompleted As System.Threading.SendOrPostCallback

        Private AppUsersListOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This field and the GetAppUsersListCompleted event below are separate pieces of state.
        ''' The field holds a single callback delegate, while the event holds whatever handlers
        ''' subscribers attach: none, one or several.
        ''' </summary>
        Private GetAppUsersListOperationCompleted As System.Threading.SendOrPostCallback

        Private AddAppUserOperationCompleted As System.Threading.SendOrPostCallback

        Private RemoveAppUserOperationCompleted As System.Threading.SendOrPostCallback

        Private GetUserPowersOperationCompleted As System.Threading.SendOrPostCallback

        Private GetUpiPaymentResponceOperationCompleted As System.Threading.SendOrPostCallback

        Private SetRegisterUpiIntentOperationCompleted As System.Threading.SendOrPostCallback

        Private SetLtypeAppUserOperationCompleted As System.Threading.SendOrPostCallback

        Private GetLedgerStaticsOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateLedgersOperationCompleted As System.Threading.SendOrPostCallback

        Private GetLedgersOperationCompleted As System.Threading.SendOrPostCallback

        Private GetCustomersOperationCompleted As System.Threading.SendOrPostCallback

        Private GetSupplierOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' RaiseEvent on any event declared below does nothing when no handler is attached. A
        ''' completion that nobody subscribed to is therefore dropped without an error.
        ''' </summary>
        Private GetEmployeeOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' The events that follow are declared with a delegate type, so Visual Basic gives each one
        ''' a hidden private backing field named after the event plus "Event", such as
        ''' GetOtherLedgersCompletedEvent. Declaring any other member of appLoginSer1 with such a
        ''' name would clash with it.
        ''' </summary>
        Private GetOtherLedgersOperationCompleted As System.Threading.SendOrPostCallback

        '''<remarks/>
        Public Event GetCustomersBalanceCompleted As GetCustomersBalanceCompletedEventHandler

        '''<remarks/>
        Public Event GetPartyLedger_MonthlyCompleted As GetPartyLedger_MonthlyCompletedEventHandler

        '''<remarks/>
        Public Event GetTransactionCompleted As GetTransactionCompletedEventHandler

        '''<remarks/>
        Public Event GetOutStandingCompleted As GetOutStandingCompletedEventHandler

        '''<remarks/>
        Public Event GetPartyLedger_OfItemCompleted As GetPartyLedger_OfItemCompletedEventHandler

        '''<remarks/>
        Public Event AddItemCompleted As AddItemCompletedEventHandler

        '''<remarks/>
        Public Event GetItemsCompleted As GetItemsCompletedEventHandler

        '''<remarks/>
        Public Event GetItemsJsonCompleted As GetItemsJsonCompletedEventHandler

        '''<remarks/>
        Public Event GetWebItemsJsonCompleted As GetWebItemsJsonCompletedEventHandler

        '''<remarks/>
        Public Event GetAppUsersListCompleted As GetAppUsersListCompletedEventHandler

        '''<remarks/>
        Public Event AddAppUserCompleted As AddAppUserCompletedEventHandler

        '''<remarks/>
        Public Event RemoveAppUserCompleted As RemoveAppUserCompletedEventHandler

        '''<remarks/>
        Public Event GetUserPowersCompleted As GetUserPowersCompletedEventHandler

        '''<remarks/>
        Public Event GetUpiPaymentResponceCompleted As GetUpiPaymentResponceCompletedEventHandler

        '''<remarks/>
        Public Event SetRegisterUpiIntentCompleted As SetRegisterUpiIntentCompletedEventHandler

        '''<remarks/>
        Public Event SetLtypeAppUserCompleted As SetLtypeAppUserCompletedEventHandler

        '''<remarks/>
        Public Event GetLedgerStaticsCompleted As GetLedgerStaticsCompletedEventHandler

        '''<remarks/>
        Public Event CreateLedgersCompleted As CreateLedgersCompletedEventHandler

        '''<remarks/>
        Public Event GetLedgersCompleted As GetLedgersCompletedEventHandler

        '''<remarks/>
        Public Event GetCustomersCompleted As GetCustomersCompletedEventHandler

        '''<remarks/>
        Public Event GetSupplierCompleted As GetSupplierCompletedEventHandler

        '''<remarks/>
        Public Event GetEmployeeCompleted As GetEmployeeCompletedEventHandler

        '''<remarks/>
        Public Event GetOtherLedgersCompleted As GetOtherLedgersCompletedEventHandler

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub loginCustomer_DemoCompletedEventHandler(ByVal sender As Object, ByVal e As loginCustomer_DemoCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub set_favoriteCompletedEventHandler(ByVal sender As Object, ByVal e As set_favoriteCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub get_favoriteCompletedEventHandler(ByVal sender As Object, ByVal e As get_favoriteCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub set_cartCompletedEventHandler(ByVal sender As Object, ByVal e As set_cartCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub get_cartCompletedEventHandler(ByVal sender As Object, ByVal e As get_cartCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub get_cart_finalCompletedEventHandler(ByVal sender As Object, ByVal e As get_cart_finalCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub get_cart_supplierCompletedEventHandler(ByVal sender As Object, ByVal e As get_cart_supplierCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadFinalOrder_RenreLixCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFinalOrder_RenreLixCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub sendFCMDataCompletedEventHandler(ByVal sender As Object, ByVal e As sendFCMDataCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub WOTPVerifyPermissionCompletedEventHandler(ByVal sender As Object, ByVal e As WOTPVerifyPermissionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub WM_LoginListCompletedEventHandler(ByVal sender As Object, ByVal e As WM_LoginListCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadMyTrans_WelsaVelCompletedEventHandler(ByVal sender As Object, ByVal e As UploadMyTrans_WelsaVelCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadRegistration_NewCompletedEventHandler(ByVal sender As Object, ByVal e As UploadRegistration_NewCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub get_cart_supplier_finalCompletedEventHandler(ByVal sender As Object, ByVal e As get_cart_supplier_finalCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub set_cart_final_retailerCompletedEventHandler(ByVal sender As Object, ByVal e As set_cart_final_retailerCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub set_cart_final_supplierCompletedEventHandler(ByVal sender As Object, ByVal e As set_cart_final_supplierCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub delete_favorite_retailerCompletedEventHandler(ByVal sender As Object, ByVal e As delete_favorite_retailerCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub delete_cart_retailerCompletedEventHandler(ByVal sender As Object, ByVal e As delete_cart_retailerCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub delete_cart_supplierCompletedEventHandler(ByVal sender As Object, ByVal e As delete_cart_supplierCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub get_orderlist_agentCompletedEventHandler(ByVal sender As Object, ByVal e As get_orderlist_agentCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub set_cart_final_retailer_DownloadedCompletedEventHandler(ByVal sender As Object, ByVal e As set_cart_final_retailer_DownloadedCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub deviceid_setblankCompletedEventHandler(ByVal sender As Object, ByVal e As deviceid_setblankCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadDataToServerCompletedEventHandler(ByVal sender As Object, ByVal e As UploadDataToServerCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadDataToServer_QueryExecutionCompletedEventHandler(ByVal sender As Object, ByVal e As UploadDataToServer_QueryExecutionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub getDataFromServer_QueryExecutionCompletedEventHandler(ByVal sender As Object, ByVal e As getDataFromServer_QueryExecutionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadData_ItemInsertCompletedEventHandler(ByVal sender As Object, ByVal e As UploadData_ItemInsertCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadData_BatchInsertCompletedEventHandler(ByVal sender As Object, ByVal e As UploadData_BatchInsertCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadData_InventoryEntryInsertCompletedEventHandler(ByVal sender As Object, ByVal e As UploadData_InventoryEntryInsertCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadData_AccountsVouchersInsertCompletedEventHandler(ByVal sender As Object, ByVal e As UploadData_AccountsVouchersInsertCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadData_AccountsPendInsertCompletedEventHandler(ByVal sender As Object, ByVal e As UploadData_AccountsPendInsertCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadData_AccountsPendingsInsertCompletedEventHandler(ByVal sender As Object, ByVal e As UploadData_AccountsPendingsInsertCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadImagefileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadImagefileCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub UploadImagefile_AddvertiseCompletedEventHandler(ByVal sender As Object, ByVal e As UploadImagefile_AddvertiseCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub WOTPSendNorriRelCompletedEventHandler(ByVal sender As Object, ByVal e As WOTPSendNorriRelCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub WOTPVerifyDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As WOTPVerifyDeviceCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub fbJalreDexCompletedEventHandler(ByVal sender As Object, ByVal e As fbJalreDexCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub getDispatchReportCompletedEventHandler(ByVal sender As Object, ByVal e As getDispatchReportCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub getDispatchReport_JsonCompletedEventHandler(ByVal sender As Object, ByVal e As getDispatchReport_JsonCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub getVersionCompletedEventHandler(ByVal sender As Object, ByVal e As getVersionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub mySupportCompletedEventHandler(ByVal sender As Object, ByVal e As mySupportCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub logSManSetCompletedEventHandler(ByVal sender As Object, ByVal e As logSManSetCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub logSManGetCompletedEventHandler(ByVal sender As Object, ByVal e As logSManGetCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub loginSalesManCompletedEventHandler(ByVal sender As Object, ByVal e As loginSalesManCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub loginCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As loginCustomerCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub loginCustomer_OnlyLedgerCompletedEventHandler(ByVal sender As Object, ByVal e As loginCustomer_OnlyLedgerCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub loginCompletedEventHandler(ByVal sender As Object, ByVal e As loginCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub loginListCompletedEventHandler(ByVal sender As Object, ByVal e As loginListCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginCustomer_DemoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the raw reply values of one finished call. Only element 0 is ever read, by Result
        ''' below, so any further elements are carried along and ignored. The array is stored
        ''' exactly as passed, and nothing here checks its length or contents.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in the same assembly can create one of these
        ''' objects; code outside receives instances only through a completion event. The four
        ''' arguments are the reply values, the failure or Nothing, the cancel flag, and the
        ''' caller's token for matching a reply to the call that started it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Visual Basic requires the base constructor call to be the first statement. It
            ' records exception, cancelled and userState so that they come back through the
            ' inherited Error, Cancelled and UserState properties.
            MyBase.New(exception, cancelled, userState)
            ' Me. is needed because the parameter has the same name as the field and hides it.
            ' Without it the parameter would be assigned to itself, the field would stay Nothing,
            ' and every later Result read would throw NullReferenceException.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Runs before the array is touched. If Error is set, it throws
                ' TargetInvocationException with the original failure as InnerException;
                ' otherwise, if Cancelled is True, it throws InvalidOperationException. A failed
                ' or cancelled call therefore never reaches the indexing below.
                Me.RaiseExceptionIfNecessary
                ' For a DataSet target, CType acts as a reference cast. A stored DataSet comes
                ' back as the same instance, Nothing comes back as Nothing, and any other object
                ' in slot 0 throws InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class set_favoriteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Element 0 is the operation's return value, held as Object until Result converts it.
        ''' Typing the array as Object() lets one layout serve every operation; the per-operation
        ''' typing happens only in Result's conversion.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps a reference to the caller's array, not a copy. If the creator changes that
            ' array after construction, the change shows through Result.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Each read of Result repeats this check, so a handler that reads Result twice
                ' after a failure gets two separate exceptions. Testing e.Error and e.Cancelled
                ' first avoids the throw altogether.
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String goes through the Visual Basic runtime conversion. A
                ' stored String comes back unchanged, Nothing comes back as Nothing, and a
                ' non-string value such as a boxed 5 becomes "5" instead of failing the way a
                ' strict cast would.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class get_favoriteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Written once, in the constructor, and only read afterwards. The class offers no member
        ''' that replaces or edits the array.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Worked case: New({ds}, Nothing, False, token) gives Error = Nothing, Cancelled = False
        ''' and UserState = token, and Result returns ds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' With exception Nothing and cancelled True, this throws InvalidOperationException
                ' even when slot 0 holds a DataSet. A cancelled call never yields its data through
                ' Result.
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet by reference. A handler that edits its tables is editing the
                ' same object that every other reader of this Result sees.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class set_cartCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The class does not start or track the call. It only carries what the constructor
        ''' receives, so its values are fixed from the moment it is built.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Passing both an exception and cancelled = True is allowed. Result then reports the
        ''' exception, not the cancellation, because the error check comes first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Worked case: {"1"} gives "1", and {Nothing} gives Nothing. In Visual Basic,
                ' Result = "" is True for Nothing as well as for an empty string, so that test
                ' cannot tell the two apart.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class get_cartCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Nothing about this array is validated at construction. A short, Nothing or wrongly typed
        ''' array is noticed only when Result is read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' If results itself were Nothing, indexing it would throw NullReferenceException.
                ' Placing this check first means a failed call reports its own error instead of
                ' that exception.
                Me.RaiseExceptionIfNecessary
                ' Example: {ds}, where ds holds two tables, returns ds, and ds.Tables.Count is 2.
                ' {Nothing} returns Nothing, so callers should test for it before reading Tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class get_cart_finalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The constructor has the same signature as in every other args class in this namespace.
        ''' Code that creates them passes the same four values whatever type Result turns out to be.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Checking in the getter instead of the constructor lets an args object for a
                ' failed call be built and raised normally. Only reading Result fails.
                Me.RaiseExceptionIfNecessary
                ' If slot 0 holds an object of another type, such as a String, this throws
                ' InvalidCastException at the moment Result is read, not when the args object is
                ' built.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class get_cart_supplierCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Kept private, so the only way to read a value is through Result, which always applies
        ''' the failure check first.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' userState is passed to the base class untouched. A caller that starts several
        ''' get_cart_supplier calls at once can compare e.UserState against the token it supplied to
        ''' tell which reply this is.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' When cancelled is False and exception is Nothing, this returns without doing
                ' anything, and the cast below runs.
                Me.RaiseExceptionIfNecessary
                ' Result is read-only and recomputes the cast on every read. With a DataSet, each
                ' read returns the same object, not a fresh copy.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadFinalOrder_RenreLixCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only slot 0 matters. An array such as {"ok", 42} yields "ok", and the 42 is never looked
        ''' at.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' No member of this class can change Error, Cancelled or UserState after this constructor
        ''' runs. The base class exposes them read-only.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The TargetInvocationException thrown here wraps the stored failure. Handlers
                ' that want the original exception type should read e.Error, or the InnerException
                ' of the caught exception.
                Me.RaiseExceptionIfNecessary
                ' A boxed True in slot 0 would come back as the text "True". Conversion, not a
                ' strict cast, is why a non-String value still yields a String here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class sendFCMDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The same single-slot layout is used whatever the operation returns. Here the slot is
        ''' expected to hold text.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Arguments arrive in the order results, exception, cancelled, userState, and the base
        ''' class takes the last three in that same order.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' On success this check is a no-op. The only cost of a read is then the conversion
                ' on the next line.
                Me.RaiseExceptionIfNecessary
                ' Worked case: {"sent"} yields "sent", {Nothing} yields Nothing, and an array of
                ' length 0 would throw IndexOutOfRangeException here, since the only guard above
                ' concerns Error and Cancelled.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WOTPVerifyPermissionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Private, with no setter anywhere in the class, so its contents can change only through
        ''' the array the creator still holds.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Accepts any Exception for exception. The base class stores it as Error, and Result later
        ''' wraps it rather than rethrowing it bare.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing for a Nothing slot rather than an empty string. Code that calls
                ' String methods on Result, such as Trim, should test for Nothing first.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WM_LoginListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Expected to hold a DataSet in slot 0. Another type is allowed here and only fails at
        ''' Result.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' A Friend constructor means handlers in other assemblies cannot build these objects
        ''' themselves, for instance in tests, and must receive them from the proxy's completion
        ''' path.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reading e.Result inside a handler after a failure throws out of the handler,
                ' into whatever code raised the event. Checking e.Error is the only way to branch
                ' without catching.
                Me.RaiseExceptionIfNecessary
                ' A DataSet cast does no conversion. A DataTable stored on its own in slot 0 would
                ' throw InvalidCastException, even though it carries tabular data.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadMyTrans_WelsaVelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' One slot per reply: this class never combines or reorders elements.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Visual Basic runs no field initializers that could touch results before this constructor
        ''' body, so the field stays Nothing until the assignment two lines below.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Cancelled is checked only after Error. A call carrying both is reported as a
                ' TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Example: {"12"} yields "12" as text. A caller wanting a number must convert it
                ' separately, for instance with Integer.TryParse.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadRegistration_NewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the reply values for one completed call. Nothing here is shared between instances.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' cancelled is a plain Boolean, so the args object cannot express a "partly cancelled"
        ''' state. It is either cancelled or not.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws rather than returning a default, so a handler cannot mistake a failed
                ' call for an empty reply.
                Me.RaiseExceptionIfNecessary
                ' A stored Char 'A' would become "A". Numbers and dates are converted with the
                ' current culture's formatting, so a boxed 1.5 may read "1,5" under some cultures.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class get_cart_supplier_finalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Element 0 carries the DataSet reply. The array type gives no compile-time guarantee of
        ''' that.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Each instance stands for exactly one completion, and its four values never change
        ''' afterwards.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Placing the check inside the property getter means even a debugger evaluating
                ' Result after a failure triggers the exception.
                Me.RaiseExceptionIfNecessary
                ' {ds} returns ds; {Nothing} returns Nothing; {"x"} throws InvalidCastException.
                ' Only a DataSet or Nothing passes.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class set_cart_final_retailerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Stored as given. Result reads slot 0 afresh on each call, so it reflects the array's
        ''' current contents.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' exception may be Nothing for success. Supplying a non-Nothing exception makes every
        ''' Result read throw, whatever results holds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A successful call with cancelled = False skips both throws, and the conversion
                ' below decides the value.
                Me.RaiseExceptionIfNecessary
                ' {"OK"} returns "OK". {Nothing} returns Nothing, and Nothing = "OK" is False in
                ' Visual Basic, so a plain equality test handles it without an extra check.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class set_cart_final_supplierCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Layout matches the other String-returning args classes. Handlers written for one of them
        ''' can read this Result the same way.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The base call is the only place Error, Cancelled and UserState are set. There is no
        ''' later chance to change them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Once Error is non-Nothing, Result is unusable for the lifetime of this object.
                ' Every read throws.
                Me.RaiseExceptionIfNecessary
                ' A Boolean False in slot 0 would read "False". An Integer 0 would read "0".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class delete_favorite_retailerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Private storage for the reply. Its length and element types are not checked anywhere in
        ''' the class.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Arguments map one-to-one onto the field and the base properties, with no transformation
        ''' in between.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Cancellation raises InvalidOperationException here, not
                ' OperationCanceledException, so catch blocks written for the latter will miss it.
                Me.RaiseExceptionIfNecessary
                ' Returns the converted slot 0 value. A DBNull.Value stored there converts to
                ' Nothing rather than throwing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class delete_cart_retailerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Written once and kept for the life of the object.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Creating one has no side effects beyond storing the values. The event is raised
        ''' elsewhere, by whatever code holds the object.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Guards the index below: a failed call may carry an array that is too short or
                ' absent, and this throws first.
                Me.RaiseExceptionIfNecessary
                ' Worked case: {"deleted"} yields "deleted", and {Nothing} yields Nothing. No
                ' trimming or case change happens in the conversion.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class delete_cart_supplierCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same single-slot shape as its neighbours. Only slot 0 is read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Errors and cancellation are taken as supplied. This constructor does not infer either
        ''' from the contents of results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error is checked before Cancelled. An exception stored together with cancelled =
                ' True surfaces as TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Result is recomputed each time. Reading it once into a local avoids repeating
                ' the check and the conversion.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class get_orderlist_agentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Expected to hold a DataSet. Any element after slot 0 is ignored.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' userState may be Nothing, in which case e.UserState is Nothing and cannot tell
        ''' overlapping calls apart.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws on failure, so a handler that binds Result straight to a grid will see
                ' the exception at bind time unless it checks e.Error first.
                Me.RaiseExceptionIfNecessary
                ' A DataSet is returned as is. Its table and column names come from the reply, and
                ' nothing here checks or renames them.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class set_cart_final_retailer_DownloadedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' A single reply value is kept. Whether it is set or Nothing decides what Result yields.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The same signature as set_cart_final_retailerCompletedEventArgs above, but the two
        ''' classes are distinct types and cannot be assigned to each other.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Cancelled with no error throws InvalidOperationException. Error set throws
                ' TargetInvocationException wrapping it.
                Me.RaiseExceptionIfNecessary
                ' Returns slot 0 as text. Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deviceid_setblankCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply storage with no validation.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Only the first argument is kept in this class's own field. The other three go to the
        ''' base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Without this line, a cancelled call with a leftover array would hand back stale
                ' data as if it had succeeded.
                Me.RaiseExceptionIfNecessary
                ' Example: {"done"} returns "done". A boxed Integer 3 returns "3".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadDataToServerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 holds the reply text once the call succeeds.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The four arguments fully define the object, and no default values are filled in.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Any throw here comes from the stored state, not from reading the array. The
                ' array is read only when this returns.
                Me.RaiseExceptionIfNecessary
                ' Conversion, not a strict cast: an unexpected numeric reply still yields text
                ' here instead of throwing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadDataToServer_QueryExecutionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same layout as UploadDataToServerCompletedEventArgs, with a single text reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend access keeps construction inside the assembly, so its signature can change
        ''' without affecting outside callers, as long as every internal creator is updated.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Handlers should treat a throw here as the call having failed. The inner
                ' exception carries the reason.
                Me.RaiseExceptionIfNecessary
                ' {Nothing} yields Nothing, and Len(Result) is then 0 in Visual Basic rather than
                ' a NullReferenceException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getDataFromServer_QueryExecutionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Expected to hold the DataSet reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' No copying of results happens here: the field refers to the very array passed in.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Placed first so that a failed call cannot produce a misleading
                ' InvalidCastException or IndexOutOfRangeException from the line below.
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet instance itself. Disposing it in one handler affects every
                ' other handler that reads this same Result.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadData_ItemInsertCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 is expected to hold the Boolean reply.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The Boolean reply travels boxed inside results. Only Result unboxes it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Failure must be checked here before the conversion, because CType(Nothing,
                ' Boolean) would silently give False and hide the error.
                Me.RaiseExceptionIfNecessary
                ' Conversion through the Visual Basic runtime: a boxed True returns True, Nothing
                ' returns False, the string "true" returns True, and "yes" throws
                ' InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadData_BatchInsertCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' One Boolean reply per instance, stored boxed as Object.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Same four-argument order as the other args classes. Only the type read back from slot 0
        ''' differs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A False read after this check means the reply was False or Nothing. The call
                ' itself did not fail, since that would have thrown here.
                Me.RaiseExceptionIfNecessary
                ' Numeric values convert as well: {1} gives True, {0} gives False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadData_InventoryEntryInsertCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply storage. A Boolean is expected, but the array does not enforce it.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Stores the array by reference. Nothing is unboxed until Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Protects callers from reading False out of a failed call, which would otherwise
                ' look like an ordinary negative answer.
                Me.RaiseExceptionIfNecessary
                ' Worked case: {True} returns True, {"False"} returns False, and {Nothing} returns
                ' False. A DataSet in slot 0 throws InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadData_AccountsVouchersInsertCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Boolean reply in slot 0, read only by Result.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Construction never throws for a bad array. Problems surface only when Result runs the
        ''' conversion.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A cancelled call throws here, even if slot 0 already holds True.
                Me.RaiseExceptionIfNecessary
                ' Returns a value type, so callers always get True or False, never Nothing. An
                ' absent reply reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadData_AccountsPendInsertCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Single-slot reply array, Boolean expected.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Like every args constructor here, it leaves raising the event to its creator.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Checks the stored state only. It does not look at results.
                Me.RaiseExceptionIfNecessary
                ' {-1} converts to True, since any nonzero number does. {0.0} converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadData_AccountsPendingsInsertCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Boolean reply storage, same shape as the five classes above.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Same signature as its neighbours, so code building any of these six Boolean args classes
        ''' passes identical arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Without this line, a failed call with results = Nothing would throw
                ' NullReferenceException below instead of reporting the real error.
                Me.RaiseExceptionIfNecessary
                ' Worked case: {True} returns True. {"1"} also returns True, since the runtime
                ' parses numeric strings before converting them to Boolean.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadImagefileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Text reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Arguments are stored without checks. exception and cancelled are independent of each
        ''' other.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning an empty string on failure, so Result can only ever
                ' be read for a call that did not fail.
                Me.RaiseExceptionIfNecessary
                ' Example: {"saved"} returns "saved". A byte array in slot 0 would not become
                ' readable text here: the conversion throws InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadImagefile_AddvertiseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same text-reply layout as UploadImagefileCompletedEventArgs above.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The two classes share a constructor shape but are separate types. A handler for one
        ''' cannot be attached to the other's event.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Both Error and Cancelled are read through the base class. This class adds no
                ' state of its own beyond results.
                Me.RaiseExceptionIfNecessary
                ' {Nothing} gives Nothing, so a handler that writes Result to a label should allow
                ' for it. In Visual Basic, concatenating Nothing with & simply adds nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WOTPSendNorriRelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Text reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' userState passes through untouched, so the same token object the caller supplied comes
        ''' back as e.UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Every Result read re-runs this check. Its cost is small, but its throw repeats
                ' on each read after a failure.
                Me.RaiseExceptionIfNecessary
                ' A reply of "" stays "" and Nothing stays Nothing. The two are distinguishable
                ' with IsNothing, though not with Visual Basic's = operator.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WOTPVerifyDeviceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 carries the text reply.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' No defaulting of arguments: a Nothing results array is accepted here and fails only on a
        ''' successful Result read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' An Error set together with Cancelled = False still throws. Cancelled is not
                ' needed for a failure to stop Result.
                Me.RaiseExceptionIfNecessary
                ' Example: {"VALID"} returns "VALID", unchanged in case and spacing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class fbJalreDexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply storage for one call.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Instances are never reused. Each completion needs its own args object carrying its own
        ''' userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A handler that catches the exception from this line should look at
                ' InnerException for the stored failure.
                Me.RaiseExceptionIfNecessary
                ' Returns slot 0 as text. An Integer reply would come back as its digits, such as
                ' "200".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getDispatchReportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' DataSet reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Only the array stays in this class. The rest goes to AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Ensures that Result either returns real reply data or throws. It never returns
                ' data from a failed call.
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet instance, or Nothing when slot 0 is Nothing. Other types
                ' throw InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getDispatchReport_JsonCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Result is a DataSet here, the same type as in getDispatchReportCompletedEventArgs, so
        ''' code that reads tables can serve both.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Identical constructor shape to the class above. Only the class name distinguishes the
        ''' two completions.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Cancellation and failure both stop here, before any table is exposed.
                Me.RaiseExceptionIfNecessary
                ' Returned by reference: changes a handler makes to rows are visible to other
                ' handlers of the same event.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Single text reply.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Sets the inherited state first, as the language requires, then keeps the reply array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The check reads stored flags only and does no I/O.
                Me.RaiseExceptionIfNecessary
                ' Worked case: {"5"} returns "5". A Double 5.1 would come back formatted for the
                ' current culture, so comparing it as text may differ between machines.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class mySupportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Text reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The reply array is kept as received. Any later elements are carried along but never
        ''' used.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failure throws TargetInvocationException, whose InnerException is the stored
                ' error, the same object e.Error returns.
                Me.RaiseExceptionIfNecessary
                ' {Nothing} yields Nothing, and {"ok"} yields "ok".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class logSManSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Text reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Same argument order as every other constructor in this namespace: results, exception,
        ''' cancelled, userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A handler can avoid this throw by returning early when e.Cancelled is True or
                ' e.Error IsNot Nothing.
                Me.RaiseExceptionIfNecessary
                ' Conversion to text: a Boolean in slot 0 reads "True" or "False", and a DBNull
                ' reads as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class logSManGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' DataSet reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Builds an immutable record of one completion. Nothing in the class mutates it
        ''' afterwards.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Placed before the cast so that a failure is never reported as an
                ' InvalidCastException.
                Me.RaiseExceptionIfNecessary
                ' {ds} yields ds and {Nothing} yields Nothing. A handler should test for Nothing
                ' before touching ds.Tables(0).
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginSalesManCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the reply of one login call, a DataSet in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Instances exist only after a call completes, and userState ties this one back to the
        ''' call that produced it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A cancelled call throws InvalidOperationException from this line, even when a
                ' DataSet is present.
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet as is. Indexing Tables(0) on it throws
                ' IndexOutOfRangeException when the set has no tables, a case the handler must
                ' allow for.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same DataSet layout as loginSalesManCompletedEventArgs above.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Error, Cancelled and UserState become readable through the base class as soon as this
        ''' runs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' The exception stored at construction is rethrown wrapped on every read of
                ' Result.
                Me.RaiseExceptionIfNecessary
                ' A reference cast: anything other than a DataSet or Nothing in slot 0 throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginCustomer_OnlyLedgerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' DataSet reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The Friend constructor keeps creation inside the assembly. Handlers only consume these
        ''' objects.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Failure and cancellation both prevent the cast from running.
                Me.RaiseExceptionIfNecessary
                ' Returns the same DataSet object on each read. Results with no rows still come
                ' back as a DataSet, not Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' DataSet reply in slot 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Only results is kept by this class. exception, cancelled and userState are owned by the
        ''' base class from here on.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Error is checked before Cancelled, so a stored exception always wins.
                Me.RaiseExceptionIfNecessary
                ' Example: {ds} returns ds, {Nothing} returns Nothing, and {"x"} throws
                ' InvalidCastException when Result is read.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' DataSet reply in slot 0, ignored beyond that index.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The last args class in the namespace, built with the same four arguments as the rest.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Without this check, a failed call would read whatever the array holds, or throw
                ' from indexing a Nothing array.
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet by reference. Nothing comes back unchanged, and other types
                ' throw InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

End Namespace
