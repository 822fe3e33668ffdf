Partial Class RateListform
    Inherits System.Windows.Forms.Form

    Public WithEvents txtPrintCopies As System.Windows.Forms.TextBox
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents txtPrintIndex As System.Windows.Forms.TextBox
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents txtPrintNameChr As System.Windows.Forms.TextBox
    Public WithEvents Label45 As System.Windows.Forms.Label
    Public WithEvents txtPrintRateChr As System.Windows.Forms.TextBox
    Public WithEvents Label46 As System.Windows.Forms.Label
    Public WithEvents txtSchH1 As System.Windows.Forms.TextBox
    Public WithEvents txtSchh As System.Windows.Forms.TextBox
    Public WithEvents txtNarco As System.Windows.Forms.TextBox
    Public WithEvents lblSchhHed As System.Windows.Forms.Label
    Public WithEvents lblNarcoHed As System.Windows.Forms.Label
    Public WithEvents lblSchH1hed As System.Windows.Forms.Label
    Public WithEvents lblCount As System.Windows.Forms.Label
    Public WithEvents lblStockHed As System.Windows.Forms.Label
    Public WithEvents panelChoice As System.Windows.Forms.Panel
    Public WithEvents btnBatchDetail As System.Windows.Forms.Button
    Public WithEvents btnRegister As System.Windows.Forms.Button
    Public WithEvents panelSelectPeriod As System.Windows.Forms.Panel
    Friend WithEvents txtDateToLedger As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFromLedger As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Public WithEvents btnCancelLedger As System.Windows.Forms.Button
    Public WithEvents btnAccept As System.Windows.Forms.Button
    Public WithEvents lbldatefrom As System.Windows.Forms.Label
    Public WithEvents lblDateto As System.Windows.Forms.Label
    Public WithEvents lblSelectPeriodHead As System.Windows.Forms.Label
    Friend WithEvents panelGST As System.Windows.Forms.Panel
    Public WithEvents Label57 As System.Windows.Forms.Label
    Public WithEvents txtGstType As System.Windows.Forms.TextBox
    Public WithEvents txtItemType As System.Windows.Forms.TextBox
    Public WithEvents txtHSNSAC As System.Windows.Forms.TextBox
    Public WithEvents txtIGSt As System.Windows.Forms.TextBox
    Public WithEvents Label47 As System.Windows.Forms.Label
    Public WithEvents Label65 As System.Windows.Forms.Label
    Public WithEvents Label63 As System.Windows.Forms.Label
    Public WithEvents Label61 As System.Windows.Forms.Label
    Public WithEvents TxtDisc2 As System.Windows.Forms.TextBox
    Public WithEvents TxtDisc1 As System.Windows.Forms.TextBox
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents Label49 As System.Windows.Forms.Label
End Class
