Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lblAssetHead As System.Windows.Forms.Label
    Public WithEvents lblLiabilityHead As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelCredit As System.Windows.Forms.Panel
    Friend WithEvents panelDebit As System.Windows.Forms.Panel
    Friend WithEvents panelFooterTotals As System.Windows.Forms.Panel
    Public WithEvents lblLiabilityTotal As System.Windows.Forms.Label
    Public WithEvents lblAssetTotal As System.Windows.Forms.Label
    Friend WithEvents PanelVerticleHeader As System.Windows.Forms.Panel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelVerticcle As System.Windows.Forms.Panel
    Friend WithEvents PanelHorizontalHeader As System.Windows.Forms.Panel
    Friend WithEvents lblGLcr As System.Windows.Forms.Label
    Friend WithEvents lblGLpert As System.Windows.Forms.Label
    Friend WithEvents lblGPdr As System.Windows.Forms.Label
    Friend WithEvents lblGPpert As System.Windows.Forms.Label
    Friend WithEvents lblNLamt As System.Windows.Forms.Label
    Friend WithEvents lblNLhed As System.Windows.Forms.Label
    Friend WithEvents lblNPamt As System.Windows.Forms.Label
    Friend WithEvents lblNPhed As System.Windows.Forms.Label
    Friend WithEvents DGV_GL As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_GP As System.Windows.Forms.DataGridView
    Friend WithEvents panelSpliter As System.Windows.Forms.Panel
    Friend WithEvents DGV_VERT As System.Windows.Forms.DataGridView
    Public WithEvents panelSelectPeriod As System.Windows.Forms.Panel
    Public WithEvents btnMonthly As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnLedger As System.Windows.Forms.Button
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents lblDiffVert As System.Windows.Forms.Label
    Public WithEvents lblDiffHori As System.Windows.Forms.Label
    Public WithEvents panelPrintControl As System.Windows.Forms.Panel
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents txtBalance As System.Windows.Forms.TextBox
    Public WithEvents txtPrintOpening As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
End Class
