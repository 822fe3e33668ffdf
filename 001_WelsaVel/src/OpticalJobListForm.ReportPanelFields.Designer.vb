Partial Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    Public WithEvents panelWait As Panel
    Public WithEvents lblMsg As Label
    Public WithEvents Label43 As Label
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTotalReport As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtOrderReport As TextBox
    Friend WithEvents txtCityReport As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtPartyReport As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtCashCreditReport As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtNumberTo As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtNumberFrom As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtItemsReport As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtFormatReport As TextBox
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnExportReport As Button
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents btnPrintReport As Button
    Friend WithEvents panelFilters As Panel
    Friend WithEvents Label41 As Label
    Friend WithEvents txtFilterFor As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents txtFilterLess As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txtFilterDoctorAddress As TextBox
    Friend WithEvents Label23 As Label
End Class
