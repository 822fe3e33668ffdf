Partial Class transactionform
    Inherits System.Windows.Forms.Form


    Public WithEvents txtOtherAddLess1Per As TextBox
    Friend WithEvents txtItemDetailRemark8 As TextBox
    Friend WithEvents Label78 As Label
    Friend WithEvents txtItemDetailRemark7 As TextBox
    Friend WithEvents Label77 As Label
    Friend WithEvents txtItemDetailRemark6 As TextBox
    Friend WithEvents Label76 As Label
    Friend WithEvents txtItemDetailRemark5 As TextBox
    Friend WithEvents Label74 As Label
    Friend WithEvents lblItemSno As Label
    Friend WithEvents panelLineSerial As Panel
    Public WithEvents panelRateConvert As Panel
    Public WithEvents txtRateConvert As TextBox
    Public WithEvents Label79 As Label
    Public WithEvents Label80 As Label
    Public WithEvents Label81 As Label
    Friend WithEvents panelLineMargin As Panel
    Friend WithEvents lblItemMarginHead As Label
    Friend WithEvents lblReturnHead As Label
    Friend WithEvents panelTotalQtys As Panel
    Friend WithEvents DGV_QTY As DataGridView
    Friend WithEvents lblPrintQuotes As Label
    Friend WithEvents lblItemTaxHead As Label
    Friend WithEvents lblItemPackingHead As Label
    Public WithEvents txtItemPacking As TextBox
    Friend WithEvents panelLinePacking As Panel
    Friend WithEvents panelLineTax As Panel
    Public WithEvents panelImportExport As Panel
    Public WithEvents Label83 As Label
    Public WithEvents btnExportTran As WavesButton
    Public WithEvents btnImportTran As WavesButton
    Public WithEvents btnImpExpExit As WavesButton
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents txtExciseItemWise As TextBox
    Friend WithEvents Label82 As Label
    Friend WithEvents panelAdjustment As Panel
    Friend WithEvents DGV_ADJUSTMENT As DataGridView
    Friend WithEvents colHeadAmount As DataGridViewTextBoxColumn
    Friend WithEvents colColonAmount As DataGridViewTextBoxColumn
    Friend WithEvents colAmountAdjust As DataGridViewTextBoxColumn

    Public WithEvents btnRateChangeGroup As WavesButton
    Friend WithEvents txtItemDetaiCGST As TextBox
End Class
