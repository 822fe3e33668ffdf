Partial Class StitchingForm
    Inherits System.Windows.Forms.Form

    Public WithEvents btnCancelYes As Button
    Public WithEvents btnCancelNo As Button
    Public WithEvents Label43 As Label
    Friend WithEvents panelModify As Panel
    Friend WithEvents btnModifyDelete As Button
    Friend WithEvents btnModifyPrint As Button
    Friend WithEvents btnModifyExit As Button
    Friend WithEvents btnModifyNext As Button
    Friend WithEvents btnModifyModify As Button
    Friend WithEvents btnPrintQuit As Button
    Friend WithEvents panelPrint As Panel
    Public WithEvents txtMR As TextBox
    Friend WithEvents panelShadow As Panel
    Public WithEvents Label27 As Label
    Friend WithEvents lblTitle As Label
    Public WithEvents txtTask As TextBox
    Public WithEvents Label7 As Label
    Public WithEvents lblAddPat As Label
    Public WithEvents txtAddPat As TextBox
    Public WithEvents txtMobile As TextBox
    Public WithEvents lblMobilePat As Label
    Public WithEvents txtPatName As TextBox
    Public WithEvents lblPatName As Label
    Public WithEvents txtStatus As TextBox
    Public WithEvents lblStatus As Label
    Friend WithEvents panelHeader As Panel
    Friend WithEvents txtEntryDate As MaskedTextBox
    Public WithEvents txtEntryNo As TextBox
    Public WithEvents txtPartyName As TextBox
    Public WithEvents lblPartyName As Label
    Public WithEvents lblEntryNo As Label
    Public WithEvents lblEntryDate As Label
    Friend WithEvents Timer1 As Timer
    Public WithEvents txtDisAmo As TextBox
    Public WithEvents Label2 As Label
    Public WithEvents txtSubTotal As TextBox
    Public WithEvents Label1 As Label
    Friend WithEvents panelDGV As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents DGV As DataGridView
End Class
