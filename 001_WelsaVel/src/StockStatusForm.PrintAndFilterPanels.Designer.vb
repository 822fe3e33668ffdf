Partial Class StockStatusForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lblValueHead As System.Windows.Forms.Label
    Public WithEvents lblTotalValue As System.Windows.Forms.Label
    Public WithEvents lblTotQtyHead As System.Windows.Forms.Label
    Public WithEvents lblTotalQty As System.Windows.Forms.Label
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbExcel As System.Windows.Forms.PictureBox
    Public WithEvents panelPrintControl As System.Windows.Forms.Panel
    Public WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbReportType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIndex As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents panelRegister As System.Windows.Forms.Panel
    Friend WithEvents cmbReportTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents btnPrintCancel As System.Windows.Forms.Button
    Public WithEvents btnPrintAccept As System.Windows.Forms.Button
    Friend WithEvents txtRepDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtRepDateFrom As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbQty As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmbValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cmbBatch As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbPrint As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Public WithEvents panelFilter As System.Windows.Forms.Panel
    Public WithEvents btnValueCancel As System.Windows.Forms.Button
    Public WithEvents btnValueOk As System.Windows.Forms.Button
    Friend WithEvents txtMrp As System.Windows.Forms.TextBox
    Friend WithEvents txtBatchAt As System.Windows.Forms.TextBox
    Friend WithEvents txtBatchNot As System.Windows.Forms.TextBox
    Friend WithEvents txtBatchEquel As System.Windows.Forms.TextBox
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents lblStore As System.Windows.Forms.Label
    Public WithEvents panelChoice As System.Windows.Forms.Panel
    Public WithEvents btnBatchDetail As System.Windows.Forms.Button
    Public WithEvents btnRegister As System.Windows.Forms.Button
End Class
