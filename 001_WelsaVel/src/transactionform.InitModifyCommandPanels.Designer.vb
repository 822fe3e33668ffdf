Partial Class transactionform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtStockRecDate = New System.Windows.Forms.MaskedTextBox()
        Me.panelModify = New System.Windows.Forms.Panel()
        Me.BtnViewTransaction = New WelsaVel.WavesButton()
        Me.btnModifyExitTransaction = New WelsaVel.WavesButton()
        Me.btnModifyBillNoTransaction = New WelsaVel.WavesButton()
        Me.btnModifyStatusTransaction = New WelsaVel.WavesButton()
        Me.btnModifyPartyTransaction = New WelsaVel.WavesButton()
        Me.btnModifyDateTransaction = New WelsaVel.WavesButton()
        Me.btnDetailTransaction = New WelsaVel.WavesButton()
        Me.btnDeleteTransaction = New WelsaVel.WavesButton()
        Me.btnCancelTransaction = New WelsaVel.WavesButton()
        Me.btnPrintTransation = New WelsaVel.WavesButton()
        Me.btnModifyTransaction = New WelsaVel.WavesButton()
        Me.lblConverted = New System.Windows.Forms.Label()
        Me.panelHotKeys = New System.Windows.Forms.Panel()
        Me.lblStoreItemWise = New System.Windows.Forms.Label()
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.panelBottom = New System.Windows.Forms.Panel()
        Me.lblChallanMulit = New System.Windows.Forms.Label()
        Me.txtRoundOff = New System.Windows.Forms.TextBox()
        Me.lblBillAmountHeader = New System.Windows.Forms.Label()
        Me.lblNetAmount = New System.Windows.Forms.Label()
        Me.lblOldBillAmountAmt = New System.Windows.Forms.Label()
        Me.lblOldBillAmountHed = New System.Windows.Forms.Label()
        Me.lblTransTitleFooter = New System.Windows.Forms.Label()
        Me.panelCommand = New System.Windows.Forms.Panel()
        Me.LblResume = New System.Windows.Forms.Label()
        Me.LblDelete = New System.Windows.Forms.Label()
        Me.LblDiscountBtn = New System.Windows.Forms.Label()
        Me.LblSave = New System.Windows.Forms.Label()
        Me.LblSummaryCmd = New System.Windows.Forms.Label()
        Me.LblLedgerCmd = New System.Windows.Forms.Label()
        Me.LblVoucherCmd = New System.Windows.Forms.Label()
        Me.LblModifyCmd = New System.Windows.Forms.Label()
        Me.LblNewCmd = New System.Windows.Forms.Label()
        Me.OldDeal_DGV = New System.Windows.Forms.DataGridView()
        Me.panelExit = New System.Windows.Forms.Panel()
        Me.btnExitWOsaveYES = New WelsaVel.WavesButton()
        Me.btnExitWOsaveNO = New WelsaVel.WavesButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.panelItemBatchDetail = New System.Windows.Forms.Panel()
        Me.txtItemExpMonth = New System.Windows.Forms.MaskedTextBox()
        Me.panelOptical = New System.Windows.Forms.Panel()
        Me.txtAdd = New System.Windows.Forms.TextBox()
        Me.txtAxis = New System.Windows.Forms.TextBox()
        Me.txtCyl = New System.Windows.Forms.TextBox()
        Me.txtSph = New System.Windows.Forms.TextBox()
        Me.lblDia = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.lblAxis = New System.Windows.Forms.Label()
        Me.lblCyl = New System.Windows.Forms.Label()
        Me.lblSph = New System.Windows.Forms.Label()
        Me.lblHeadAdd = New System.Windows.Forms.Label()
        Me.lblHeadAxis = New System.Windows.Forms.Label()
        Me.lblHeadSph = New System.Windows.Forms.Label()
        Me.lblHeadCyl = New System.Windows.Forms.Label()
        Me.panelTimber = New System.Windows.Forms.Panel()
        Me.txtPcs = New System.Windows.Forms.TextBox()
        Me.lblPcs = New System.Windows.Forms.Label()
        Me.lblPcsHed = New System.Windows.Forms.Label()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblLengthHed = New System.Windows.Forms.Label()
        Me.lblWidthHed = New System.Windows.Forms.Label()
        Me.lblHeightHed = New System.Windows.Forms.Label()
        Me.lblItemTaxDetail = New System.Windows.Forms.Label()
        Me.lblInfo5 = New System.Windows.Forms.Label()
        Me.lblInfo4Hed = New System.Windows.Forms.Label()
        Me.lblInfo8 = New System.Windows.Forms.Label()
        Me.lblInfo7 = New System.Windows.Forms.Label()
        Me.lblInfo6 = New System.Windows.Forms.Label()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.txtItemChallanNo = New System.Windows.Forms.TextBox()
        Me.txtItemBatchColor = New System.Windows.Forms.TextBox()
        Me.txtItemMrp = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lblInfo1Hed = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblInfo3Hed = New System.Windows.Forms.Label()
        Me.lblInfo2Hed = New System.Windows.Forms.Label()
        Me.DGV_GSTS = New System.Windows.Forms.DataGridView()
        Me.lblInfo3 = New System.Windows.Forms.Label()
        Me.lblInfo4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtItemMfgMonth = New System.Windows.Forms.MaskedTextBox()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.lblPrintQuotes = New System.Windows.Forms.Label()
        Me.btnPrintMatrix = New WelsaVel.WavesButton()
        Me.btnPrint_WhtApp = New WelsaVel.WavesButton()
        Me.btnPrint_Msg = New WavesControlsLib.WavesButton()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnPrintEmail = New WelsaVel.WavesButton()
        Me.But_Quit = New WelsaVel.WavesButton()
        Me.But_View = New WelsaVel.WavesButton()
        Me.But_Print = New WelsaVel.WavesButton()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.btnSaveQuit = New WelsaVel.WavesButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnChallanToBill = New WelsaVel.WavesButton()
        Me.btnNotSaveBill = New WelsaVel.WavesButton()
        Me.btnSaveBill = New WelsaVel.WavesButton()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelTotals = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtBillDis1Amount = New System.Windows.Forms.TextBox()
        Me.txtOtherAddLess3Per = New System.Windows.Forms.TextBox()
        Me.txtOtherAddLess2Per = New System.Windows.Forms.TextBox()
        Me.txtOtherAddLess1Per = New System.Windows.Forms.TextBox()
        Me.txtBillDis1Per = New System.Windows.Forms.TextBox()
        Me.txtTotalVat = New System.Windows.Forms.TextBox()
        Me.txtOther1Amount = New System.Windows.Forms.TextBox()
        Me.txtOther2Amount = New System.Windows.Forms.TextBox()
        Me.txtOther3Amount = New System.Windows.Forms.TextBox()
        Me.lblTotalItemDiscount = New System.Windows.Forms.Label()
        Me.lblTotalSub = New System.Windows.Forms.Label()
        Me.lblBillDisPerHed1 = New System.Windows.Forms.Label()
        Me.lblBillDisPerHed2 = New System.Windows.Forms.Label()
        Me.txtBillDis2Amount = New System.Windows.Forms.TextBox()
        Me.txtBillDis2Per = New System.Windows.Forms.TextBox()
        Me.lblSubTotalHed = New System.Windows.Forms.Label()
        Me.lblItemDisTotalHed = New System.Windows.Forms.Label()
        Me.lblBilldisHed = New System.Windows.Forms.Label()
        Me.lblVatTotalHed = New System.Windows.Forms.Label()
        Me.txtOther1Name = New System.Windows.Forms.TextBox()
        Me.txtOther2Name = New System.Windows.Forms.TextBox()
        Me.txtOther3Name = New System.Windows.Forms.TextBox()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.LblColon42 = New System.Windows.Forms.Label()
        Me.LblColon43 = New System.Windows.Forms.Label()
        Me.LblColon33 = New System.Windows.Forms.Label()
        Me.LblColon32 = New System.Windows.Forms.Label()
        Me.LblColon24 = New System.Windows.Forms.Label()
        Me.LblColon23 = New System.Windows.Forms.Label()
        Me.LblColon22 = New System.Windows.Forms.Label()
        Me.LblColon12 = New System.Windows.Forms.Label()
        Me.LblColon41 = New System.Windows.Forms.Label()
        Me.LblColon31 = New System.Windows.Forms.Label()
        Me.LblColon21 = New System.Windows.Forms.Label()
        Me.LblColon11 = New System.Windows.Forms.Label()
        Me.lblPartyOutStanding = New System.Windows.Forms.Label()
        Me.txtBillToCode = New System.Windows.Forms.TextBox()
        Me.txtBillToName = New System.Windows.Forms.TextBox()
        Me.txtBillEntryNo = New System.Windows.Forms.TextBox()
        Me.txtBillDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtGeneral6 = New System.Windows.Forms.TextBox()
        Me.txtGeneral5 = New System.Windows.Forms.TextBox()
        Me.txtGeneral4 = New System.Windows.Forms.TextBox()
        Me.txtGeneral3 = New System.Windows.Forms.TextBox()
        Me.txtGeneral2 = New System.Windows.Forms.TextBox()
        Me.txtGeneral1 = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.txtSalesMan = New System.Windows.Forms.TextBox()
        Me.txtBillNo = New System.Windows.Forms.TextBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.lblGeneralHed6 = New System.Windows.Forms.Label()
        Me.lblGeneralHed5 = New System.Windows.Forms.Label()
        Me.lblGeneralHed4 = New System.Windows.Forms.Label()
        Me.lblGeneralHed3 = New System.Windows.Forms.Label()
        Me.lblGeneralHed2 = New System.Windows.Forms.Label()
        Me.lblGeneralHed1 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblSalesMan = New System.Windows.Forms.Label()
        Me.lblBillNo = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblBillToName = New System.Windows.Forms.Label()
        Me.lblPartyAddress = New System.Windows.Forms.Label()
        Me.lblBillDate = New System.Windows.Forms.Label()
        Me.WavesPicBoxRC1 = New WelsaVel.WavesPicBoxRC()
        Me.panelItemDetail = New System.Windows.Forms.Panel()
        Me.txtItemRate = New System.Windows.Forms.TextBox()
        Me.txtItemCost = New System.Windows.Forms.TextBox()
        Me.txtItemBatchMRP = New System.Windows.Forms.TextBox()
        Me.txtItemPacking = New System.Windows.Forms.TextBox()
        Me.cmbReturn = New System.Windows.Forms.ComboBox()
        Me.txtItemBatch = New System.Windows.Forms.TextBox()
        Me.txtItemQty1 = New System.Windows.Forms.TextBox()
        Me.txtItemQty = New System.Windows.Forms.TextBox()
        Me.txtItemQtyFree = New System.Windows.Forms.TextBox()
        Me.txtItemDis1 = New System.Windows.Forms.TextBox()
        Me.txtItemAmount = New System.Windows.Forms.TextBox()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.txtItemDis2 = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelVolumeDis = New System.Windows.Forms.Panel()
        Me.txtVDis2 = New System.Windows.Forms.TextBox()
        Me.txtVDisType2 = New System.Windows.Forms.TextBox()
        Me.txtVDisType1 = New System.Windows.Forms.TextBox()
        Me.txtVDis1 = New System.Windows.Forms.TextBox()
        Me.lblVDis2Hed = New System.Windows.Forms.Label()
        Me.lblVDis1Hed = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.panelHeaderItem = New System.Windows.Forms.Panel()
        Me.lblItemPackingHead = New System.Windows.Forms.Label()
        Me.lblItemTaxHead = New System.Windows.Forms.Label()
        Me.lblItemMarginHead = New System.Windows.Forms.Label()
        Me.lblItemSno = New System.Windows.Forms.Label()
        Me.lblItemQty = New System.Windows.Forms.Label()
        Me.lblItemQty1 = New System.Windows.Forms.Label()
        Me.lblItemDisc = New System.Windows.Forms.Label()
        Me.lblItemRate = New System.Windows.Forms.Label()
        Me.lblItemFreeQty = New System.Windows.Forms.Label()
        Me.lblItemBatch = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblItemCode = New System.Windows.Forms.Label()
        Me.lblItemAmount = New System.Windows.Forms.Label()
        Me.lblItemMrp = New System.Windows.Forms.Label()
        Me.lblItemCost = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panelPrintAll = New System.Windows.Forms.Panel()
        Me.btnPrintAllCoverNote = New WavesControlsLib.WavesButton()
        Me.btnPrintAllQuit = New WelsaVel.WavesButton()
        Me.btnPrintAllBank = New WelsaVel.WavesButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPrintAllLabel = New WelsaVel.WavesButton()
        Me.btnPrintAllEstimate = New WelsaVel.WavesButton()
        Me.btnPrintAllTransaction = New WelsaVel.WavesButton()
        Me.panelLoadBillDetail = New System.Windows.Forms.Panel()
        Me.txtCalculation = New System.Windows.Forms.TextBox()
        Me.txtLoadTax = New System.Windows.Forms.TextBox()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.txtLoadRate = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelItemTaxDetail = New System.Windows.Forms.Panel()
        Me.txtItemDetailRemark8 = New System.Windows.Forms.TextBox()
        Me.txtItemDetailRemark4 = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtItemDetailRemark7 = New System.Windows.Forms.TextBox()
        Me.txtItemDetailRemark3 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtItemDetailRemark6 = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtItemDetailRemark2 = New System.Windows.Forms.TextBox()
        Me.txtItemDetailRemark5 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtItemDetailRemark1 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PanelItemTAxDetail_Tax = New System.Windows.Forms.Panel()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.TxtRateOnBases = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.txtExtraOnUnit = New System.Windows.Forms.TextBox()
        Me.lblItemDetailIGST = New System.Windows.Forms.Label()
        Me.TxtVatGST = New System.Windows.Forms.TextBox()
        Me.txtItemDetailLBT = New System.Windows.Forms.TextBox()
        Me.lblLbtHead = New System.Windows.Forms.Label()
        Me.txtItemDetailTaxInEx = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtItemDetailClaimQty = New System.Windows.Forms.TextBox()
        Me.txtItemDetailClaimAmt = New System.Windows.Forms.TextBox()
        Me.txtTaxOnFree = New System.Windows.Forms.TextBox()
        Me.txtExciseItemWise = New System.Windows.Forms.TextBox()
        Me.txtItemDetailTaxType = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtExciseItemWiseRate = New System.Windows.Forms.TextBox()
        Me.txtItemDetailClaimP = New System.Windows.Forms.TextBox()
        Me.txtItemDetailMrp = New System.Windows.Forms.TextBox()
        Me.txtExtraCharge = New System.Windows.Forms.TextBox()
        Me.txtItemDetaiCGST = New System.Windows.Forms.TextBox()
        Me.txtItemDetaiSGST = New System.Windows.Forms.TextBox()
        Me.txtItemDetailTax = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.panelDelete = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnDeleteYes = New WelsaVel.WavesButton()
        Me.btnDeleteNo = New WelsaVel.WavesButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtBED = New System.Windows.Forms.TextBox()
        Me.txtEC = New System.Windows.Forms.TextBox()
        Me.txtHEC = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtExciseOn = New System.Windows.Forms.TextBox()
        Me.panelExciseDetail = New System.Windows.Forms.Panel()
        Me.txtExciseMrp = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.panelBottomCentre = New System.Windows.Forms.Panel()
        Me.lblCentre = New System.Windows.Forms.Label()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.panelStore = New System.Windows.Forms.Panel()
        Me.txtStoreTo = New System.Windows.Forms.TextBox()
        Me.txtStoreFrom = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.panelCancel = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.btnCancelYes = New WelsaVel.WavesButton()
        Me.btnCancelNo = New WelsaVel.WavesButton()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.panelFormula = New System.Windows.Forms.Panel()
        Me.txtFormulaMultiply = New System.Windows.Forms.TextBox()
        Me.txtFormulaWidth = New System.Windows.Forms.TextBox()
        Me.txtFormulaNo = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.panelItemRegister = New System.Windows.Forms.Panel()
        Me.btnItem_Register_Retumns = New WavesControlsLib.WavesButton()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.btnItem_Register_Purchase = New WavesControlsLib.WavesButton()
        Me.btnItem_Register_SaleToParty = New WavesControlsLib.WavesButton()
        Me.btnItem_Register_SalesDetail = New WavesControlsLib.WavesButton()
        Me.panelPrintEport = New System.Windows.Forms.Panel()
        Me.btnExport_Quit = New WavesControlsLib.WavesButton()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.btnExport_Html = New WavesControlsLib.WavesButton()
        Me.btnExport_Word = New WavesControlsLib.WavesButton()
        Me.btnExport_PDF = New WavesControlsLib.WavesButton()
        Me.panelImport = New System.Windows.Forms.Panel()
        Me.txtImportShow = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtImportBase = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtImportFrom = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.panelItemWise = New System.Windows.Forms.Panel()
        Me.lblItemWiseSalManName = New System.Windows.Forms.Label()
        Me.txtItemWiseSalMan = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.panelRateChange = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.btnRateChangeDont = New WelsaVel.WavesButton()
        Me.btnRateChangeList = New WelsaVel.WavesButton()
        Me.btnRateChangeGroup = New WelsaVel.WavesButton()
        Me.btnRateChangeParty = New WelsaVel.WavesButton()
        Me.panelLineCode = New System.Windows.Forms.Panel()
        Me.panelLineBatch = New System.Windows.Forms.Panel()
        Me.panelLineQty1 = New System.Windows.Forms.Panel()
        Me.panelLineQty = New System.Windows.Forms.Panel()
        Me.panelLineRate = New System.Windows.Forms.Panel()
        Me.panelLineDis = New System.Windows.Forms.Panel()
        Me.panelLineAmount = New System.Windows.Forms.Panel()
        Me.panelChallan = New System.Windows.Forms.Panel()
        Me.txtChlno = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.panelRateABC = New System.Windows.Forms.Panel()
        Me.txtRateABC = New System.Windows.Forms.TextBox()
        Me.lblRateABC = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.rateDGV = New System.Windows.Forms.DataGridView()
        Me.rateName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelPurOrder = New System.Windows.Forms.Panel()
        Me.BtnPurOrder_Cancel = New WelsaVel.WavesButton()
        Me.TxtPOPendingSO = New System.Windows.Forms.TextBox()
        Me.TxtPOPendingPO = New System.Windows.Forms.TextBox()
        Me.TxtPOMinimum = New System.Windows.Forms.TextBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.BtnPurOrder_Generate = New WelsaVel.WavesButton()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtSearchText = New System.Windows.Forms.TextBox()
        Me.txtSearchTextIn = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.txtSearchWhere = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.panelTransactionDetail = New System.Windows.Forms.Panel()
        Me.lblProductSummary = New System.Windows.Forms.Label()
        Me.lblCreditSales = New System.Windows.Forms.Label()
        Me.DGVsales = New System.Windows.Forms.DataGridView()
        Me.DGVitem = New System.Windows.Forms.DataGridView()
        Me.DGVLedger = New System.Windows.Forms.DataGridView()
        Me.lblLedType = New System.Windows.Forms.Label()
        Me.lblPhn = New System.Windows.Forms.Label()
        Me.lblAdd2 = New System.Windows.Forms.Label()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.panelLineSerial = New System.Windows.Forms.Panel()
        Me.panelRateConvert = New System.Windows.Forms.Panel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtRateConvert = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.panelLineMargin = New System.Windows.Forms.Panel()
        Me.lblReturnHead = New System.Windows.Forms.Label()
        Me.panelTotalQtys = New System.Windows.Forms.Panel()
        Me.DGV_QTY = New System.Windows.Forms.DataGridView()
        Me.colHead = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colColon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelLineTax = New System.Windows.Forms.Panel()
        Me.panelLinePacking = New System.Windows.Forms.Panel()
        Me.panelImportExport = New System.Windows.Forms.Panel()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.btnImpExpExit = New WelsaVel.WavesButton()
        Me.btnExportTran = New WelsaVel.WavesButton()
        Me.btnImportTran = New WelsaVel.WavesButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelAdjustment = New System.Windows.Forms.Panel()
        Me.DGV_ADJUSTMENT = New System.Windows.Forms.DataGridView()
        Me.colHeadAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colColonAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAmountAdjust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelNetRate = New System.Windows.Forms.Panel()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.txtNetRateFree = New System.Windows.Forms.TextBox()
        Me.txtNetRateQty = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.panelExpensesItemWise = New System.Windows.Forms.Panel()
        Me.txtExpensesItem3 = New System.Windows.Forms.TextBox()
        Me.txtExpensesItemType3 = New System.Windows.Forms.TextBox()
        Me.txtExpensesItem2 = New System.Windows.Forms.TextBox()
        Me.txtExpensesItemType2 = New System.Windows.Forms.TextBox()
        Me.txtExpensesItemType1 = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.txtExpensesItem1 = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.panelLineMRP = New System.Windows.Forms.Panel()
        Me.panelLineCost = New System.Windows.Forms.Panel()
        Me.panelWeldaLio = New System.Windows.Forms.Panel()
        Me.LblShowImageBachat = New System.Windows.Forms.Label()
        Me.lblBachatEmail = New System.Windows.Forms.Label()
        Me.lblBachatMobile = New System.Windows.Forms.Label()
        Me.lblBachatAdd = New System.Windows.Forms.Label()
        Me.lblBachatName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtBachatScan = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.panelModify.SuspendLayout()
        Me.panelHotKeys.SuspendLayout()
        Me.panelBottom.SuspendLayout()
        Me.panelCommand.SuspendLayout()
        CType(Me.OldDeal_DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelExit.SuspendLayout()
        Me.panelItemBatchDetail.SuspendLayout()
        Me.panelOptical.SuspendLayout()
        Me.panelTimber.SuspendLayout()
        CType(Me.DGV_GSTS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPrint.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelTotals.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.WavesPicBoxRC1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelItemDetail.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelVolumeDis.SuspendLayout()
        Me.panelHeaderItem.SuspendLayout()
        Me.panelPrintAll.SuspendLayout()
        Me.panelLoadBillDetail.SuspendLayout()
        Me.panelItemTaxDetail.SuspendLayout()
        Me.PanelItemTAxDetail_Tax.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.panelExciseDetail.SuspendLayout()
        Me.panelBottomCentre.SuspendLayout()
        Me.panelStore.SuspendLayout()
        Me.panelCancel.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFormula.SuspendLayout()
        Me.panelItemRegister.SuspendLayout()
        Me.panelPrintEport.SuspendLayout()
        Me.panelImport.SuspendLayout()
        Me.panelItemWise.SuspendLayout()
        Me.panelRateChange.SuspendLayout()
        Me.panelChallan.SuspendLayout()
        Me.panelRateABC.SuspendLayout()
        CType(Me.rateDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPurOrder.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        Me.panelTransactionDetail.SuspendLayout()
        CType(Me.DGVsales, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelRateConvert.SuspendLayout()
        Me.panelTotalQtys.SuspendLayout()
        CType(Me.DGV_QTY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelImportExport.SuspendLayout()
        Me.panelAdjustment.SuspendLayout()
        CType(Me.DGV_ADJUSTMENT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelNetRate.SuspendLayout()
        Me.panelExpensesItemWise.SuspendLayout()
        Me.panelWeldaLio.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Waves Help"
        '
        'txtStockRecDate
        '
        Me.txtStockRecDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStockRecDate.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStockRecDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtStockRecDate.Location = New System.Drawing.Point(265, 3)
        Me.txtStockRecDate.Mask = "00-00-0000"
        Me.txtStockRecDate.Name = "txtStockRecDate"
        Me.txtStockRecDate.Size = New System.Drawing.Size(111, 33)
        Me.txtStockRecDate.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtStockRecDate, "Goods Receive Date")
        '
        'panelModify
        '
        Me.panelModify.BackColor = System.Drawing.SystemColors.Window
        Me.panelModify.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelModify.Controls.Add(Me.BtnViewTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyExitTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyBillNoTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyStatusTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyPartyTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyDateTransaction)
        Me.panelModify.Controls.Add(Me.btnDetailTransaction)
        Me.panelModify.Controls.Add(Me.btnDeleteTransaction)
        Me.panelModify.Controls.Add(Me.btnCancelTransaction)
        Me.panelModify.Controls.Add(Me.btnPrintTransation)
        Me.panelModify.Controls.Add(Me.btnModifyTransaction)
        Me.panelModify.Controls.Add(Me.lblConverted)
        Me.panelModify.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelModify.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelModify.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelModify.Location = New System.Drawing.Point(73, 620)
        Me.panelModify.Name = "panelModify"
        Me.panelModify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelModify.Size = New System.Drawing.Size(601, 41)
        Me.panelModify.TabIndex = 45
        '
        'BtnViewTransaction
        '
        Me.BtnViewTransaction.BackColor = System.Drawing.Color.White
        Me.BtnViewTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnViewTransaction.BorderRadius = 20
        Me.BtnViewTransaction.BorderSize = 0
        Me.BtnViewTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnViewTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnViewTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnViewTransaction.ForeColor = System.Drawing.Color.Navy
        Me.BtnViewTransaction.Location = New System.Drawing.Point(143, 8)
        Me.BtnViewTransaction.Name = "BtnViewTransaction"
        Me.BtnViewTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnViewTransaction.Size = New System.Drawing.Size(41, 23)
        Me.BtnViewTransaction.TabIndex = 3
        Me.BtnViewTransaction.Text = "VIEW"
        Me.BtnViewTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyExitTransaction
        '
        Me.btnModifyExitTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyExitTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnModifyExitTransaction.BorderRadius = 20
        Me.btnModifyExitTransaction.BorderSize = 0
        Me.btnModifyExitTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyExitTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModifyExitTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyExitTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyExitTransaction.Location = New System.Drawing.Point(3, 8)
        Me.btnModifyExitTransaction.Name = "btnModifyExitTransaction"
        Me.btnModifyExitTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyExitTransaction.Size = New System.Drawing.Size(49, 23)
        Me.btnModifyExitTransaction.TabIndex = 0
        Me.btnModifyExitTransaction.Text = "&NEXT"
        Me.btnModifyExitTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyBillNoTransaction
        '
        Me.btnModifyBillNoTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyBillNoTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnModifyBillNoTransaction.BorderRadius = 20
        Me.btnModifyBillNoTransaction.BorderSize = 0
        Me.btnModifyBillNoTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyBillNoTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModifyBillNoTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyBillNoTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyBillNoTransaction.Location = New System.Drawing.Point(335, 8)
        Me.btnModifyBillNoTransaction.Name = "btnModifyBillNoTransaction"
        Me.btnModifyBillNoTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyBillNoTransaction.Size = New System.Drawing.Size(57, 23)
        Me.btnModifyBillNoTransaction.TabIndex = 7
        Me.btnModifyBillNoTransaction.Text = "No."
        Me.btnModifyBillNoTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyStatusTransaction
        '
        Me.btnModifyStatusTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyStatusTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnModifyStatusTransaction.BorderRadius = 20
        Me.btnModifyStatusTransaction.BorderSize = 0
        Me.btnModifyStatusTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyStatusTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModifyStatusTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyStatusTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyStatusTransaction.Location = New System.Drawing.Point(499, 8)
        Me.btnModifyStatusTransaction.Name = "btnModifyStatusTransaction"
        Me.btnModifyStatusTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyStatusTransaction.Size = New System.Drawing.Size(49, 23)
        Me.btnModifyStatusTransaction.TabIndex = 10
        Me.btnModifyStatusTransaction.Text = "STATUS"
        Me.btnModifyStatusTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyPartyTransaction
        '
        Me.btnModifyPartyTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyPartyTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnModifyPartyTransaction.BorderRadius = 20
        Me.btnModifyPartyTransaction.BorderSize = 0
        Me.btnModifyPartyTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyPartyTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModifyPartyTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyPartyTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyPartyTransaction.Location = New System.Drawing.Point(447, 8)
        Me.btnModifyPartyTransaction.Name = "btnModifyPartyTransaction"
        Me.btnModifyPartyTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyPartyTransaction.Size = New System.Drawing.Size(49, 23)
        Me.btnModifyPartyTransaction.TabIndex = 9
        Me.btnModifyPartyTransaction.Text = "PARTY"
        Me.btnModifyPartyTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyDateTransaction
        '
        Me.btnModifyDateTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyDateTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnModifyDateTransaction.BorderRadius = 20
        Me.btnModifyDateTransaction.BorderSize = 0
        Me.btnModifyDateTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyDateTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModifyDateTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyDateTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyDateTransaction.Location = New System.Drawing.Point(395, 8)
        Me.btnModifyDateTransaction.Name = "btnModifyDateTransaction"
        Me.btnModifyDateTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyDateTransaction.Size = New System.Drawing.Size(49, 23)
        Me.btnModifyDateTransaction.TabIndex = 8
        Me.btnModifyDateTransaction.Text = "DATE"
        Me.btnModifyDateTransaction.UseVisualStyleBackColor = False
        '
        'btnDetailTransaction
        '
        Me.btnDetailTransaction.BackColor = System.Drawing.Color.White
        Me.btnDetailTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnDetailTransaction.BorderRadius = 20
        Me.btnDetailTransaction.BorderSize = 0
        Me.btnDetailTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDetailTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDetailTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetailTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnDetailTransaction.Location = New System.Drawing.Point(291, 8)
        Me.btnDetailTransaction.Name = "btnDetailTransaction"
        Me.btnDetailTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDetailTransaction.Size = New System.Drawing.Size(41, 23)
        Me.btnDetailTransaction.TabIndex = 6
        Me.btnDetailTransaction.Text = "DETAIL"
        Me.btnDetailTransaction.UseVisualStyleBackColor = False
        '
        'btnDeleteTransaction
        '
        Me.btnDeleteTransaction.BackColor = System.Drawing.Color.White
        Me.btnDeleteTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnDeleteTransaction.BorderRadius = 20
        Me.btnDeleteTransaction.BorderSize = 0
        Me.btnDeleteTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteTransaction.Location = New System.Drawing.Point(239, 8)
        Me.btnDeleteTransaction.Name = "btnDeleteTransaction"
        Me.btnDeleteTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteTransaction.Size = New System.Drawing.Size(49, 23)
        Me.btnDeleteTransaction.TabIndex = 5
        Me.btnDeleteTransaction.Text = "DELETE"
        Me.btnDeleteTransaction.UseVisualStyleBackColor = False
        '
        'btnCancelTransaction
        '
        Me.btnCancelTransaction.BackColor = System.Drawing.Color.White
        Me.btnCancelTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnCancelTransaction.BorderRadius = 20
        Me.btnCancelTransaction.BorderSize = 0
        Me.btnCancelTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnCancelTransaction.Location = New System.Drawing.Point(187, 8)
        Me.btnCancelTransaction.Name = "btnCancelTransaction"
        Me.btnCancelTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelTransaction.Size = New System.Drawing.Size(49, 23)
        Me.btnCancelTransaction.TabIndex = 4
        Me.btnCancelTransaction.Text = "CANCEL"
        Me.btnCancelTransaction.UseVisualStyleBackColor = False
        '
        'btnPrintTransation
        '
        Me.btnPrintTransation.BackColor = System.Drawing.Color.White
        Me.btnPrintTransation.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnPrintTransation.BorderRadius = 20
        Me.btnPrintTransation.BorderSize = 0
        Me.btnPrintTransation.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintTransation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintTransation.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintTransation.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintTransation.Location = New System.Drawing.Point(99, 8)
        Me.btnPrintTransation.Name = "btnPrintTransation"
        Me.btnPrintTransation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintTransation.Size = New System.Drawing.Size(41, 23)
        Me.btnPrintTransation.TabIndex = 2
        Me.btnPrintTransation.Text = "PRINT"
        Me.btnPrintTransation.UseVisualStyleBackColor = False
        '
        'btnModifyTransaction
        '
        Me.btnModifyTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyTransaction.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnModifyTransaction.BorderRadius = 20
        Me.btnModifyTransaction.BorderSize = 0
        Me.btnModifyTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyTransaction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModifyTransaction.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyTransaction.Location = New System.Drawing.Point(55, 8)
        Me.btnModifyTransaction.Name = "btnModifyTransaction"
        Me.btnModifyTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyTransaction.Size = New System.Drawing.Size(41, 23)
        Me.btnModifyTransaction.TabIndex = 1
        Me.btnModifyTransaction.Text = "&MODIFY"
        Me.btnModifyTransaction.UseVisualStyleBackColor = False
        '
        'lblConverted
        '
        Me.lblConverted.BackColor = System.Drawing.Color.Navy
        Me.lblConverted.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConverted.ForeColor = System.Drawing.Color.White
        Me.lblConverted.Location = New System.Drawing.Point(31, 27)
        Me.lblConverted.Name = "lblConverted"
        Me.lblConverted.Size = New System.Drawing.Size(537, 24)
        Me.lblConverted.TabIndex = 96
        Me.lblConverted.Text = "Item Tax Detail"
        Me.lblConverted.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConverted.Visible = False
        '
        'panelHotKeys
        '
        Me.panelHotKeys.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelHotKeys.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHotKeys.Controls.Add(Me.lblStoreItemWise)
        Me.panelHotKeys.Controls.Add(Me.lblInformation)
        Me.panelHotKeys.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelHotKeys.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelHotKeys.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelHotKeys.Location = New System.Drawing.Point(0, 628)
        Me.panelHotKeys.Name = "panelHotKeys"
        Me.panelHotKeys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelHotKeys.Size = New System.Drawing.Size(1025, 24)
        Me.panelHotKeys.TabIndex = 75
        Me.panelHotKeys.Text = "Frame8"
        '
        'lblStoreItemWise
        '
        Me.lblStoreItemWise.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStoreItemWise.BackColor = System.Drawing.Color.Transparent
        Me.lblStoreItemWise.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStoreItemWise.ForeColor = System.Drawing.Color.Black
        Me.lblStoreItemWise.Location = New System.Drawing.Point(1, -2)
        Me.lblStoreItemWise.Name = "lblStoreItemWise"
        Me.lblStoreItemWise.Size = New System.Drawing.Size(533, 27)
        Me.lblStoreItemWise.TabIndex = 91
        Me.lblStoreItemWise.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInformation
        '
        Me.lblInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInformation.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation.Location = New System.Drawing.Point(0, 0)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(1023, 22)
        Me.lblInformation.TabIndex = 0
        Me.lblInformation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelBottom
        '
        Me.panelBottom.BackColor = System.Drawing.SystemColors.Window
        Me.panelBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBottom.Controls.Add(Me.lblChallanMulit)
        Me.panelBottom.Controls.Add(Me.txtRoundOff)
        Me.panelBottom.Controls.Add(Me.lblBillAmountHeader)
        Me.panelBottom.Controls.Add(Me.lblNetAmount)
        Me.panelBottom.Controls.Add(Me.lblOldBillAmountAmt)
        Me.panelBottom.Controls.Add(Me.lblOldBillAmountHed)
        Me.panelBottom.Controls.Add(Me.lblTransTitleFooter)
        Me.panelBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBottom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelBottom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelBottom.Location = New System.Drawing.Point(2, 652)
        Me.panelBottom.Name = "panelBottom"
        Me.panelBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBottom.Size = New System.Drawing.Size(1025, 55)
        Me.panelBottom.TabIndex = 72
        Me.panelBottom.Text = "Frame8"
        '
        'lblChallanMulit
        '
        Me.lblChallanMulit.BackColor = System.Drawing.Color.Transparent
        Me.lblChallanMulit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChallanMulit.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChallanMulit.ForeColor = System.Drawing.Color.Red
        Me.lblChallanMulit.Location = New System.Drawing.Point(4, 2)
        Me.lblChallanMulit.Name = "lblChallanMulit"
        Me.lblChallanMulit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChallanMulit.Size = New System.Drawing.Size(34, 18)
        Me.lblChallanMulit.TabIndex = 79
        Me.lblChallanMulit.Text = "Label25"
        '
        'txtRoundOff
        '
        Me.txtRoundOff.AcceptsReturn = True
        Me.txtRoundOff.AcceptsTab = True
        Me.txtRoundOff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRoundOff.BackColor = System.Drawing.Color.White
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRoundOff.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRoundOff.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoundOff.ForeColor = System.Drawing.Color.Navy
        Me.txtRoundOff.Location = New System.Drawing.Point(868, -1)
        Me.txtRoundOff.MaxLength = 0
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRoundOff.Size = New System.Drawing.Size(146, 23)
        Me.txtRoundOff.TabIndex = 80
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBillAmountHeader
        '
        Me.lblBillAmountHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBillAmountHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblBillAmountHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBillAmountHeader.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillAmountHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBillAmountHeader.Location = New System.Drawing.Point(702, -2)
        Me.lblBillAmountHeader.Name = "lblBillAmountHeader"
        Me.lblBillAmountHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBillAmountHeader.Size = New System.Drawing.Size(44, 11)
        Me.lblBillAmountHeader.TabIndex = 73
        Me.lblBillAmountHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetAmount
        '
        Me.lblNetAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNetAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblNetAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNetAmount.Font = New System.Drawing.Font("Calibri", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetAmount.ForeColor = System.Drawing.Color.Blue
        Me.lblNetAmount.Location = New System.Drawing.Point(648, 3)
        Me.lblNetAmount.Name = "lblNetAmount"
        Me.lblNetAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNetAmount.Size = New System.Drawing.Size(380, 50)
        Me.lblNetAmount.TabIndex = 74
        Me.lblNetAmount.Text = "99,99,99,999.99"
        Me.lblNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOldBillAmountAmt
        '
        Me.lblOldBillAmountAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOldBillAmountAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblOldBillAmountAmt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldBillAmountAmt.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldBillAmountAmt.ForeColor = System.Drawing.Color.Red
        Me.lblOldBillAmountAmt.Location = New System.Drawing.Point(201, 26)
        Me.lblOldBillAmountAmt.Name = "lblOldBillAmountAmt"
        Me.lblOldBillAmountAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldBillAmountAmt.Size = New System.Drawing.Size(382, 23)
        Me.lblOldBillAmountAmt.TabIndex = 78
        Me.lblOldBillAmountAmt.Text = "999999999.99"
        Me.lblOldBillAmountAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOldBillAmountHed
        '
        Me.lblOldBillAmountHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOldBillAmountHed.BackColor = System.Drawing.Color.Transparent
        Me.lblOldBillAmountHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldBillAmountHed.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldBillAmountHed.ForeColor = System.Drawing.Color.Red
        Me.lblOldBillAmountHed.Location = New System.Drawing.Point(330, 5)
        Me.lblOldBillAmountHed.Name = "lblOldBillAmountHed"
        Me.lblOldBillAmountHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldBillAmountHed.Size = New System.Drawing.Size(244, 23)
        Me.lblOldBillAmountHed.TabIndex = 77
        Me.lblOldBillAmountHed.Text = "Old Bill Amount"
        Me.lblOldBillAmountHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTransTitleFooter
        '
        Me.lblTransTitleFooter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTransTitleFooter.BackColor = System.Drawing.Color.Transparent
        Me.lblTransTitleFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTransTitleFooter.Font = New System.Drawing.Font("Arial Rounded MT Bold", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransTitleFooter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTransTitleFooter.Location = New System.Drawing.Point(1, -1)
        Me.lblTransTitleFooter.Name = "lblTransTitleFooter"
        Me.lblTransTitleFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTransTitleFooter.Size = New System.Drawing.Size(472, 52)
        Me.lblTransTitleFooter.TabIndex = 76
        Me.lblTransTitleFooter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelCommand
        '
        Me.panelCommand.Controls.Add(Me.LblResume)
        Me.panelCommand.Controls.Add(Me.LblDelete)
        Me.panelCommand.Controls.Add(Me.LblDiscountBtn)
        Me.panelCommand.Controls.Add(Me.LblSave)
        Me.panelCommand.Controls.Add(Me.LblSummaryCmd)
        Me.panelCommand.Controls.Add(Me.LblLedgerCmd)
        Me.panelCommand.Controls.Add(Me.LblVoucherCmd)
        Me.panelCommand.Controls.Add(Me.LblModifyCmd)
        Me.panelCommand.Controls.Add(Me.LblNewCmd)
        Me.panelCommand.Location = New System.Drawing.Point(70, 706)
        Me.panelCommand.Name = "panelCommand"
        Me.panelCommand.Size = New System.Drawing.Size(968, 26)
        Me.panelCommand.TabIndex = 81
        '
        'LblResume
        '
        Me.LblResume.BackColor = System.Drawing.Color.LightCyan
        Me.LblResume.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResume.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblResume.Location = New System.Drawing.Point(738, 1)
        Me.LblResume.Name = "LblResume"
        Me.LblResume.Size = New System.Drawing.Size(102, 24)
        Me.LblResume.TabIndex = 42
        Me.LblResume.Text = "Resume"
        Me.LblResume.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblDelete
        '
        Me.LblDelete.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblDelete.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblDelete.Location = New System.Drawing.Point(840, 1)
        Me.LblDelete.Name = "LblDelete"
        Me.LblDelete.Size = New System.Drawing.Size(80, 24)
        Me.LblDelete.TabIndex = 41
        Me.LblDelete.Text = "Delete"
        Me.LblDelete.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblDiscountBtn
        '
        Me.LblDiscountBtn.BackColor = System.Drawing.Color.LightCyan
        Me.LblDiscountBtn.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDiscountBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblDiscountBtn.Location = New System.Drawing.Point(556, 0)
        Me.LblDiscountBtn.Name = "LblDiscountBtn"
        Me.LblDiscountBtn.Size = New System.Drawing.Size(102, 24)
        Me.LblDiscountBtn.TabIndex = 40
        Me.LblDiscountBtn.Text = "Discount"
        Me.LblDiscountBtn.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblSave
        '
        Me.LblSave.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblSave.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblSave.Location = New System.Drawing.Point(658, 0)
        Me.LblSave.Name = "LblSave"
        Me.LblSave.Size = New System.Drawing.Size(80, 24)
        Me.LblSave.TabIndex = 39
        Me.LblSave.Text = "Save"
        Me.LblSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblSummaryCmd
        '
        Me.LblSummaryCmd.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblSummaryCmd.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub
End Class
