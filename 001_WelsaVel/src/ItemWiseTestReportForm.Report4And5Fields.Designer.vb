Partial Class ItemWiseTestReportForm
    Inherits System.Windows.Forms.Form

    Public WithEvents txtRep4Info12 As TextBox
    Public WithEvents Label111 As Label
    Public WithEvents Label112 As Label
    Public WithEvents txtRep4Info11 As TextBox
    Public WithEvents Label113 As Label
    Public WithEvents txtRep4Info10 As TextBox
    Public WithEvents txtRep4Info9 As TextBox
    Public WithEvents txtRep4Info8 As TextBox
    Public WithEvents Label114 As Label
    Public WithEvents Label115 As Label
    Public WithEvents txtRep4Info1 As TextBox
    Public WithEvents txtRep4Info6 As TextBox
    Public WithEvents Label116 As Label
    Public WithEvents Label117 As Label
    Public WithEvents Label118 As Label
    Public WithEvents txtRep4Info3 As TextBox
    Public WithEvents txtRep4Info2 As TextBox
    Public WithEvents txtRep4Info7 As TextBox
    Public WithEvents Label119 As Label
    Public WithEvents Label120 As Label
    Public WithEvents Label121 As Label
    Public WithEvents Label123 As Label
    Public WithEvents txtRep4Info5 As TextBox
    Public WithEvents txtRep4Info4 As TextBox
    Public WithEvents Label125 As Label
    Public WithEvents Label124 As Label
    Friend WithEvents TabPage5 As TabPage
    Public WithEvents txtRep5Info8 As TextBox
    Public WithEvents txtRep5Info7 As TextBox
    Public WithEvents Label122 As Label
    Public WithEvents Label126 As Label
    Public WithEvents txtRep5Info6 As TextBox
    Public WithEvents Label127 As Label
    Public WithEvents txtRep5Info5 As TextBox
    Public WithEvents txtRep5Info4 As TextBox
    Public WithEvents Label128 As Label
    Public WithEvents txtRep5Info1 As TextBox
    Public WithEvents Label130 As Label
End Class
