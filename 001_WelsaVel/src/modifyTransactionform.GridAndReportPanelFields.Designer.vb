Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents DGV As DataGridView
    Friend WithEvents lblNumber As Label
    Friend WithEvents lblDate As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblPartyName As Label
    Friend WithEvents lblAmount As Label
    Friend WithEvents panelSearch As Panel
    Friend WithEvents panelHeader As Panel
    Friend WithEvents panelFooterRight As Panel
    Public WithEvents panelAmount As Panel
    Public WithEvents panelStatus As Panel
    Public WithEvents panelName As Panel
    Public WithEvents panelDate As Panel
    Friend WithEvents lblCity As Label
    Public WithEvents panelCity As Panel
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTotalReport As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtOrderReport As TextBox
    Friend WithEvents txtCashCreditReport As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNumberTo As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtNumberFrom As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtItemsReport As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtFormatReport As TextBox
    Friend WithEvents txtRepDateTo As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtRepDateFrom As MaskedTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents btnExportReport As WavesButton
    Friend WithEvents btnCancelReort As WavesButton
    Friend WithEvents btnPreviewReport As WavesButton
    Private Label As Short
End Class
