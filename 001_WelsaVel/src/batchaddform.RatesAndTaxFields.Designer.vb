Partial Class batchaddform
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelBott As Panel
    Public WithEvents txtMrp As TextBox
    Public WithEvents txtPRate As TextBox
    Public WithEvents txtLpRate As TextBox
    Public WithEvents txtRateA As TextBox
    Public WithEvents txtRateB As TextBox
    Public WithEvents txtRateC As TextBox
    Public WithEvents txtRateD As TextBox
    Public WithEvents txtRateE As TextBox
    Public WithEvents txtRateF As TextBox
    Public WithEvents txtRateG As TextBox
    Public WithEvents txtRateH As TextBox
    Public WithEvents txtRateI As TextBox
    Public WithEvents Label18 As Label
    Public WithEvents Label19 As Label
    Public WithEvents Label20 As Label
    Public WithEvents Label21 As Label
    Public WithEvents Label22 As Label
    Public WithEvents Label23 As Label
    Public WithEvents Label24 As Label
    Public WithEvents Label25 As Label
    Public WithEvents Label26 As Label
    Public WithEvents Label27 As Label
    Public WithEvents Label28 As Label
    Public WithEvents Label29 As Label
    Friend WithEvents panelMid As Panel
    Public WithEvents txtSalType As TextBox
    Public WithEvents txtSalTax As TextBox
    Public WithEvents txtSalInEx As TextBox
    Public WithEvents txtPurType As TextBox
    Public WithEvents txtPurTax As TextBox
    Public WithEvents txtPurInEx As TextBox
    Public WithEvents Label12 As Label
    Public WithEvents Label13 As Label
End Class
