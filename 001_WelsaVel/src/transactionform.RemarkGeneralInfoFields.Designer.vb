Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtItemDetailRemark1 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txtItemDetailRemark3 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents txtItemDetailRemark2 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txtItemDetailRemark4 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As Label
    Public WithEvents txtGeneral1 As System.Windows.Forms.TextBox
    Public WithEvents lblGeneralHed1 As System.Windows.Forms.Label
    Public WithEvents txtGeneral2 As System.Windows.Forms.TextBox
    Public WithEvents lblGeneralHed2 As System.Windows.Forms.Label
    Public WithEvents txtGeneral3 As System.Windows.Forms.TextBox
    Public WithEvents lblGeneralHed3 As System.Windows.Forms.Label
    Public WithEvents txtGeneral6 As System.Windows.Forms.TextBox
    Public WithEvents lblGeneralHed6 As System.Windows.Forms.Label
    Public WithEvents txtGeneral5 As System.Windows.Forms.TextBox
    Public WithEvents lblGeneralHed5 As System.Windows.Forms.Label
    Public WithEvents txtGeneral4 As System.Windows.Forms.TextBox
    Public WithEvents lblGeneralHed4 As System.Windows.Forms.Label
    Friend WithEvents cmbReturn As System.Windows.Forms.ComboBox
    Friend WithEvents lblInformation As System.Windows.Forms.Label
    Public WithEvents panelDelete As System.Windows.Forms.Panel
    Public WithEvents btnDeleteYes As WavesButton
    Public WithEvents btnDeleteNo As WavesButton
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblConverted As System.Windows.Forms.Label
    Public WithEvents lblInfo3 As System.Windows.Forms.Label
    Public WithEvents lblInfo2 As System.Windows.Forms.Label
    Public WithEvents lblInfo4 As System.Windows.Forms.Label
    Public WithEvents lblInfo8 As System.Windows.Forms.Label
    Public WithEvents lblInfo7 As System.Windows.Forms.Label
    Public WithEvents lblInfo6 As System.Windows.Forms.Label
    Public WithEvents lblInfo5 As System.Windows.Forms.Label
    Public WithEvents lblInfo4Hed As System.Windows.Forms.Label
    Public WithEvents txtAdd As System.Windows.Forms.TextBox
End Class
