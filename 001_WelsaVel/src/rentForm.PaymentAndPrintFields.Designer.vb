Partial Class rentForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents checked As System.Windows.Forms.CheckBox
    Public WithEvents txtDisPer As System.Windows.Forms.TextBox
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents panelPrint As System.Windows.Forms.Panel
    Friend WithEvents btnPrintQuit As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Public WithEvents txtTask As Windows.Forms.TextBox
    Public WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents panelSave As Windows.Forms.Panel
    Friend WithEvents Label8 As Windows.Forms.Label
    Public WithEvents lblDetail As Windows.Forms.Label
    Friend WithEvents DGV_Payment As Windows.Forms.DataGridView
    Friend WithEvents btnPaymentDelete As Windows.Forms.Button
    Friend WithEvents btnPaymentEdit As Windows.Forms.Button
    Friend WithEvents btnPaymentAdd As Windows.Forms.Button
    Friend WithEvents panelPay As Windows.Forms.Panel
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents btnPaySave As Windows.Forms.Button
    Friend WithEvents btnPayQuit As Windows.Forms.Button
    Public WithEvents txtPayAmount As Windows.Forms.TextBox
    Public WithEvents txtPayTask As Windows.Forms.TextBox
    Friend WithEvents txtPayDate As Windows.Forms.MaskedTextBox
    Friend WithEvents panelCash As Windows.Forms.Panel
    Friend WithEvents PictureBox1 As Windows.Forms.PictureBox
    Public WithEvents txtPayRemark As Windows.Forms.TextBox
    Public WithEvents txtSecurity As Windows.Forms.TextBox
    Public WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents panelMes As Windows.Forms.Panel
    Public WithEvents txtM1 As Windows.Forms.TextBox
    Public WithEvents Label12 As Windows.Forms.Label
    Public WithEvents txtM11 As Windows.Forms.TextBox
    Public WithEvents txtM10 As Windows.Forms.TextBox
    Public WithEvents txtM9 As Windows.Forms.TextBox
    Public WithEvents txtM8 As Windows.Forms.TextBox
    Public WithEvents txtM7 As Windows.Forms.TextBox
    Public WithEvents txtM6 As Windows.Forms.TextBox
End Class
