Partial Class StitchingForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lblTotal As Label
    Public WithEvents txtDisPer As TextBox
    Friend WithEvents checked As CheckBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents txtNetAmount As TextBox
    Public WithEvents Label5 As Label
    Public WithEvents txtAdvance As TextBox
    Friend WithEvents panelMes As Panel
    Public WithEvents Label13 As Label
    Public WithEvents txtM13 As TextBox
    Public WithEvents txtM12 As TextBox
    Public WithEvents txtM11 As TextBox
    Public WithEvents txtM10 As TextBox
    Public WithEvents txtM9 As TextBox
    Public WithEvents txtM8 As TextBox
    Public WithEvents txtM7 As TextBox
    Public WithEvents txtM6 As TextBox
    Public WithEvents txtM5 As TextBox
    Public WithEvents txtM4 As TextBox
    Public WithEvents txtM3 As TextBox
    Public WithEvents txtM2 As TextBox
    Public WithEvents Label11 As Label
    Public WithEvents txtM1 As TextBox
    Public WithEvents Label12 As Label
    Public WithEvents Label4 As Label
    Friend WithEvents Label6 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label28 As Label
    Public WithEvents Label29 As Label
    Public WithEvents panelDelete As Panel
    Public WithEvents btnDeleteYes As Button
    Public WithEvents btnDeleteNo As Button
    Public WithEvents Label30 As Label
    Friend WithEvents btnModifyView As Button
    Friend WithEvents btnModifyCancel As Button
    Public WithEvents Label35 As Label
    Public WithEvents Label36 As Label
    Public WithEvents panelCancel As Panel
End Class
