Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelCommand As System.Windows.Forms.Panel
    Friend WithEvents LblSummaryCmd As System.Windows.Forms.Label
    Friend WithEvents LblLedgerCmd As System.Windows.Forms.Label
    Friend WithEvents LblVoucherCmd As System.Windows.Forms.Label
    Friend WithEvents LblModifyCmd As System.Windows.Forms.Label
    Friend WithEvents LblNewCmd As System.Windows.Forms.Label
    Friend WithEvents LblShowImageBachat As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents TxtRateOnBases As System.Windows.Forms.TextBox
    Friend WithEvents PanelItemTAxDetail_Tax As System.Windows.Forms.Panel
    Public WithEvents LblColon42 As System.Windows.Forms.Label
    Public WithEvents LblColon43 As System.Windows.Forms.Label
    Public WithEvents LblColon33 As System.Windows.Forms.Label
    Public WithEvents LblColon32 As System.Windows.Forms.Label
    Public WithEvents LblColon24 As System.Windows.Forms.Label
    Public WithEvents LblColon23 As System.Windows.Forms.Label
    Public WithEvents LblColon22 As System.Windows.Forms.Label
    Public WithEvents LblColon12 As System.Windows.Forms.Label
    Public WithEvents LblColon41 As System.Windows.Forms.Label
    Public WithEvents LblColon31 As System.Windows.Forms.Label
    Public WithEvents LblColon21 As System.Windows.Forms.Label
    Public WithEvents LblColon11 As System.Windows.Forms.Label
    Friend WithEvents colHead As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colColon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Label101 As System.Windows.Forms.Label
    Public WithEvents Label100 As System.Windows.Forms.Label
    Public WithEvents Label99 As System.Windows.Forms.Label
    Public WithEvents Label98 As System.Windows.Forms.Label
    Public WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents TxtPOPendingSO As System.Windows.Forms.TextBox
    Friend WithEvents TxtPOPendingPO As System.Windows.Forms.TextBox
    Friend WithEvents TxtPOMinimum As System.Windows.Forms.TextBox
    Friend WithEvents LblSave As System.Windows.Forms.Label
    Public WithEvents btnPrint_WhtApp As WavesButton
    Public WithEvents BtnPurOrder_Cancel As WavesButton
    Public WithEvents BtnViewTransaction As WavesButton
    Friend WithEvents WavesPicBoxRC1 As WavesPicBoxRC
    Friend WithEvents LblDiscountBtn As System.Windows.Forms.Label
    Friend WithEvents LblResume As System.Windows.Forms.Label
    Friend WithEvents LblDelete As System.Windows.Forms.Label
    Friend WithEvents LblClose As System.Windows.Forms.Label
End Class
