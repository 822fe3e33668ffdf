Partial Class rentForm
    Inherits System.Windows.Forms.Form

    Public WithEvents txtM5 As System.Windows.Forms.TextBox
    Public WithEvents txtM4 As System.Windows.Forms.TextBox
    Public WithEvents txtM3 As System.Windows.Forms.TextBox
    Public WithEvents txtM2 As System.Windows.Forms.TextBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents txtM13 As System.Windows.Forms.TextBox
    Public WithEvents txtM12 As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents txtM14 As System.Windows.Forms.TextBox
    Public WithEvents txtRemark As System.Windows.Forms.TextBox
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents txtMR As System.Windows.Forms.TextBox
    Public WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents panelModify As System.Windows.Forms.Panel
    Friend WithEvents btnModifyExit As System.Windows.Forms.Button
    Friend WithEvents btnModifyNext As System.Windows.Forms.Button
    Friend WithEvents btnModifyModify As System.Windows.Forms.Button
    Friend WithEvents btnModifyView As System.Windows.Forms.Button
    Friend WithEvents btnModifyCancel As System.Windows.Forms.Button
    Friend WithEvents btnModifyDelete As System.Windows.Forms.Button
    Friend WithEvents btnModifyPrint As System.Windows.Forms.Button
    Public WithEvents panelDelete As System.Windows.Forms.Panel
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents btnDeleteYes As System.Windows.Forms.Button
    Public WithEvents btnDeleteNo As System.Windows.Forms.Button
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents panelCancel As System.Windows.Forms.Panel
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents btnCancelYes As System.Windows.Forms.Button
End Class
