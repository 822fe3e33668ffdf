Partial Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtMr As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents txtRout As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtArea As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtCompany As TextBox
    Friend WithEvents txtGodwon As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnView As Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtParty As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtCity As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNumberTo As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtNumberFrom As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtItems As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtBatch As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtReportType As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtRecValue As TextBox
    Friend WithEvents txtOpeValue As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents txtClsValue As TextBox
End Class
