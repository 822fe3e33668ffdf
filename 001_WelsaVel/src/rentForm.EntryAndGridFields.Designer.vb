Partial Class rentForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents panelDetail As Panel
    Friend WithEvents panelDGV As Panel
    Friend WithEvents panelFooter As Panel
    Public WithEvents txtAddPat As TextBox
    Public WithEvents lblAddPat As Label
    Public WithEvents txtMobile As TextBox
    Public WithEvents lblMobilePat As Label
    Public WithEvents txtPatName As TextBox
    Public WithEvents lblPatName As Label
    Public WithEvents txtStatus As TextBox
    Friend WithEvents txtDelDate As MaskedTextBox
    Public WithEvents lblStatus As Label
    Friend WithEvents txtEntryDate As MaskedTextBox
    Public WithEvents txtEntryNo As TextBox
    Public WithEvents txtPartyName As TextBox
    Public WithEvents lblDelDate As Label
    Public WithEvents lblPartyName As Label
    Public WithEvents lblEntryNo As Label
    Public WithEvents lblEntryDate As Label
    Friend WithEvents txtRecDate As MaskedTextBox
    Public WithEvents lblRecDate As Label
    Public WithEvents txtItemBarcode As TextBox
    Public WithEvents lblHedBarcode As Label
    Public WithEvents txtItemName As TextBox
    Public WithEvents lblHedName As Label
    Public WithEvents txtItemAmount As TextBox
    Public WithEvents lblHedAmount As Label
    Public WithEvents txtItemSize As TextBox
    Public WithEvents lblHedSize As Label
    Friend WithEvents DGV As DataGridView
    Public WithEvents txtAdvance As TextBox
    Public WithEvents Label4 As Label
    Public WithEvents Label3 As Label
    Public WithEvents txtDisAmo As TextBox
    Public WithEvents Label2 As Label
    Public WithEvents txtSubTotal As TextBox
    Public WithEvents Label1 As Label
    Public WithEvents txtNetAmount As TextBox
    Public WithEvents Label5 As Label
    Friend WithEvents btnQuit As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
