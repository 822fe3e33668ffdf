Partial Class ItemWiseTestReportForm
    Inherits System.Windows.Forms.Form

    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents txtRep2Info6 As System.Windows.Forms.TextBox
    Public WithEvents txtRep2Info5 As System.Windows.Forms.TextBox
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents txtRep2Info1 As System.Windows.Forms.TextBox
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents txtRep2Info3 As System.Windows.Forms.TextBox
    Public WithEvents txtRep2Info2 As System.Windows.Forms.TextBox
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents txtRep3Info16 As System.Windows.Forms.TextBox
    Public WithEvents txtRep3Info15 As System.Windows.Forms.TextBox
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents txtRep3Info14 As System.Windows.Forms.TextBox
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents txtRep3Info13 As System.Windows.Forms.TextBox
    Public WithEvents Label43 As System.Windows.Forms.Label
    Public WithEvents txtRep3Info12 As System.Windows.Forms.TextBox
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents txtRep3Info11 As System.Windows.Forms.TextBox
    Public WithEvents Label45 As System.Windows.Forms.Label
    Public WithEvents Label46 As System.Windows.Forms.Label
    Public WithEvents txtRep3Info10 As System.Windows.Forms.TextBox
    Public WithEvents Label47 As System.Windows.Forms.Label
    Public WithEvents txtRep3Info9 As System.Windows.Forms.TextBox
    Public WithEvents txtRep3Info8 As System.Windows.Forms.TextBox
    Public WithEvents txtRep3Info7 As System.Windows.Forms.TextBox
    Public WithEvents txtRep3Info6 As System.Windows.Forms.TextBox
    Public WithEvents txtRep3Info5 As System.Windows.Forms.TextBox
    Public WithEvents txtRep3Info4 As System.Windows.Forms.TextBox
    Public WithEvents Label48 As System.Windows.Forms.Label
    Public WithEvents Label49 As System.Windows.Forms.Label
    Public WithEvents Label50 As System.Windows.Forms.Label
End Class
