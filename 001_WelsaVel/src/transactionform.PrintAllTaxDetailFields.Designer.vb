Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Public WithEvents btnPrintAllEstimate As WavesButton
    Public WithEvents btnPrintAllTransaction As WavesButton
    Public WithEvents btnPrintAllQuit As WavesButton
    Public WithEvents btnPrintAllBank As WavesButton
    Friend WithEvents panelLoadBillDetail As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLoadRate As System.Windows.Forms.TextBox
    Friend WithEvents txtLoadTax As System.Windows.Forms.TextBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents txtItemMrp As System.Windows.Forms.TextBox
    Public WithEvents txtItemChallanNo As System.Windows.Forms.TextBox
    Public WithEvents txtItemBatchColor As System.Windows.Forms.TextBox
    Public WithEvents txtItemExpMonth As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtItemMfgMonth As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtItemBatch As System.Windows.Forms.TextBox
    Public WithEvents lblTransTitleFooter As System.Windows.Forms.Label
    Friend WithEvents panelItemTaxDetail As System.Windows.Forms.Panel
    Friend WithEvents txtItemDetailClaimP As System.Windows.Forms.TextBox
    Friend WithEvents txtItemDetailMrp As System.Windows.Forms.TextBox
    Friend WithEvents txtItemDetailTax As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtItemDetailTaxType As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtItemDetailClaimQty As System.Windows.Forms.TextBox
    Friend WithEvents txtItemDetailClaimAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
End Class
