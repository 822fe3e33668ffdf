Partial Class batchaddform
    Inherits System.Windows.Forms.Form

    Public WithEvents Label14 As Label
    Public WithEvents Label15 As Label
    Public WithEvents Label16 As Label
    Public WithEvents Label17 As Label
    Friend WithEvents panelTop As Panel
    Public WithEvents txtContinue As TextBox
    Public WithEvents txtBarcode As TextBox
    Public WithEvents txtBatch As TextBox
    Public WithEvents txtPacking As TextBox
    Public WithEvents txtUnit As TextBox
    Public WithEvents txtSmsCode As TextBox
    Public WithEvents txtConv As TextBox
    Public WithEvents Label2 As Label
    Public WithEvents Label3 As Label
    Public WithEvents lblBatch As Label
    Public WithEvents Label5 As Label
    Public WithEvents Label6 As Label
    Public WithEvents Label8 As Label
    Public WithEvents Label1 As Label
    Public WithEvents Label11 As Label
    Friend WithEvents lblTitle As Label
    Public WithEvents txtUnit2 As TextBox
    Public WithEvents Label9 As Label
    Public WithEvents Label7 As Label
    Friend WithEvents txtExp As MaskedTextBox
    Friend WithEvents txtMfd As MaskedTextBox
    Public WithEvents txtDecimal As TextBox
    Public WithEvents Label10 As Label
    Public WithEvents txtAdd As TextBox
    Public WithEvents lblAdd As Label
    Public WithEvents txtAxis As TextBox
    Public WithEvents lblAxis As Label
    Public WithEvents txtCyl As TextBox
    Public WithEvents lblCyl As Label
    Public WithEvents txtMax As TextBox
    Public WithEvents txtMin As TextBox
    Public WithEvents Label30 As Label
    Public WithEvents Label31 As Label
    Public WithEvents txtSph As TextBox
End Class
