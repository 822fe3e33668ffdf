Partial Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtFiltMr As TextBox
    Friend WithEvents txtFiltCity As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents lblPhone As Label
    Friend WithEvents txtFiltCashCredit As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents txtFiltParty As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents panelMenu As Panel
    Friend WithEvents btnPrintLabel As Button
    Friend WithEvents Label64 As Label
    Friend WithEvents btnSaveSoft As Button
    Friend WithEvents btnEmailSoft As Button
    Friend WithEvents btnSaveCSV As Button
    Friend WithEvents btnEmailCSV As Button
    Friend WithEvents Label53 As Label
    Friend WithEvents txtFiltRout As TextBox
    Friend WithEvents Chart1 As DataVisualization.Charting.Chart
    Friend WithEvents Label41 As Label
    Friend WithEvents lblAdd1 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents txtFiltNoTo As TextBox
    Friend WithEvents lblContact As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents lblAdd3 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents lblAdd2 As Label
    Friend WithEvents txtFiltNoFrom As TextBox
    Friend WithEvents txtFiltArea As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents tabGraph As TabPage
    Friend WithEvents Label33 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents Label68 As Label
    Friend WithEvents txtSelected As TextBox
    Friend WithEvents txtRemark As TextBox
    Friend WithEvents Label58 As Label
    Friend WithEvents txtRemarkCond As TextBox
    Private Label As Short
End Class
