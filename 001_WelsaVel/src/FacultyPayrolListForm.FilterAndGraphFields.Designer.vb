Partial Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label58 As Label
    Friend WithEvents txtRemarkCond As TextBox
    Friend WithEvents lblAmount As Label
    Friend WithEvents txtRemark As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtMrReport As TextBox
    Friend WithEvents txtCityReport As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtPartyReport As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents txtRoutReport As TextBox
    Friend WithEvents txtFiltCashCredit As TextBox
    Friend WithEvents Label53 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents txtFiltMr As TextBox
    Friend WithEvents txtFiltCity As TextBox
    Friend WithEvents panelFilter As Panel
    Friend WithEvents Label39 As Label
    Friend WithEvents txtFiltParty As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents txtFiltRout As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents txtFiltNoTo As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents txtFiltNoFrom As TextBox
    Friend WithEvents txtFiltArea As TextBox
    Friend WithEvents Label45 As Label
    Friend WithEvents txtFiltDateTo As MaskedTextBox
    Friend WithEvents Label46 As Label
    Friend WithEvents txtFiltDateFrom As MaskedTextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents tabGraph As TabPage
    Friend WithEvents Chart1 As DataVisualization.Charting.Chart
    Friend WithEvents cmbGraphStyle As ComboBox
    Friend WithEvents Label44 As Label
    Private Label As Short
End Class
