Partial Class transactionform
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MeAsViewOnly = False
        meAutoReSave_WithAutoUpload = String.Empty
        MySeries = New MultiSeriesModule.SeriesClass()
        MyTranTotals = New transactionmodule.TranTotals()
        MyPartyDebit = 0
        MyPartyCredit = 0
        MyItem = New item_module.ItemClass()
        MyItemPack = 0
        MyItemMrp = 0
        MyItemTax = 0
        myItemBestBefore = 0
        haveSchh = False
        MyTranOtherDetails = New transactionmodule.TranOtherDetailsClass()
        myOtherAmtExtraTotal = CStr(0)
        myOtherAmtExtraTotalString = String.Empty
        m_SelectedRow = -1
        SeleBRC = String.Empty
        bulkLtrArray = New String(5, 2) {}
        dtDis = New System.Data.DataTable()
        dtDisOld = New System.Data.DataTable()
        testRptDt = New System.Data.DataTable()
        dtSubDis = New System.Data.DataTable()
        dtDisStoreTo = New System.Data.DataTable()
        dtGst = New System.Data.DataTable()
        myOutDt = New System.Data.DataTable()
        myDtPayModes = New System.Data.DataTable()
        OutStandingAmountCheckInPayModesSplit = 0
        UserPowerMaximumDiscount = 0
        MyCashAdvisor = New CashAdvisorUserControl()
        MyCustomerDisplayForm = New CustomerDisplayForm()
        gridContextMenu = New System.Windows.Forms.ContextMenuStrip()
        mePrintOneTime = 0
        PaymentStatus = True
        OtpStatus = False
        OtpSentStatus = False
        AutoBatchTable = New System.Data.DataTable()
        mytxt = String.Empty
        meEscFromBillNo = False
        KeyUpPress = False
        BillNoChangeProcessStatus = False
        LimitedItemsInSales = False
        myBarcodeTemprory = String.Empty
        amountEnter = False
        amountEnterQtyRate = "qty"
        BillDiscountAllowedByNotification = False
        BillDiscountAllowedPercentage = 0
        oldCalc = String.Empty
        isWeldaLioInvoice = False
        WeldaLioDiscount = 0
        WeldaLioDiscountScotch = 0
        WeldaLioCardno = String.Empty
        WeldaLioImage = String.Empty
        importFileName = String.Empty
        im = New System.Data.OleDb.OleDbConnection()
        myPosTouchCateName = New String(9) {}
        myPosTouchCateCode = New String(9) {}
        myPosTouchItemsName = New String(13) {}
        myPosTouchItemsCode = New String(13) {}
        myPosTouchCateStart = 0
        myPosTouchItemsStart = 0
        PressInsert = False
        KeyBoardNumber = New KeyBoardNumbersUC()
        InitializeComponent()
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents btnModifyExitTransaction As WavesButton
    Public WithEvents btnModifyBillNoTransaction As WavesButton
    Public WithEvents btnModifyStatusTransaction As WavesButton
    Public WithEvents btnModifyPartyTransaction As WavesButton
    Public WithEvents btnModifyDateTransaction As WavesButton
    Public WithEvents btnDetailTransaction As WavesButton
    Public WithEvents btnDeleteTransaction As WavesButton
    Public WithEvents btnCancelTransaction As WavesButton
    Public WithEvents btnPrintTransation As WavesButton
    Public WithEvents btnModifyTransaction As WavesButton
    Public WithEvents panelModify As System.Windows.Forms.Panel
    Public WithEvents panelHotKeys As System.Windows.Forms.Panel
    Public WithEvents lblNetAmount As System.Windows.Forms.Label
    Public WithEvents lblBillAmountHeader As System.Windows.Forms.Label
    Public WithEvents panelBottom As System.Windows.Forms.Panel
    Public WithEvents btnExitWOsaveYES As WavesButton
    Public WithEvents btnExitWOsaveNO As WavesButton
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents panelExit As System.Windows.Forms.Panel
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents lblInfo1 As System.Windows.Forms.Label
    Public WithEvents lblInfo1Hed As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents lblInfo3Hed As System.Windows.Forms.Label
    Public WithEvents lblInfo2Hed As System.Windows.Forms.Label
    Public WithEvents But_Quit As WavesButton
    Public WithEvents But_View As WavesButton
    Public WithEvents But_Print As WavesButton
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents panelPrint As System.Windows.Forms.Panel
    Public WithEvents btnChallanToBill As WavesButton
End Class
