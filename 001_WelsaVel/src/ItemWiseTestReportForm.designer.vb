Partial Class ItemWiseTestReportForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lblTitle As Label
    Public WithEvents ToolTip1 As ToolTip
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage1 As TabPage
    Public WithEvents Label11 As Label
    Public WithEvents Label12 As Label
    Public WithEvents Label10 As Label
    Public WithEvents txtRep1Info1 As TextBox
    Public WithEvents Label7 As Label
    Public WithEvents txtRep1Info4 As TextBox
    Public WithEvents txtRep1Info2 As TextBox
    Public WithEvents Label6 As Label
    Public WithEvents Label4 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label1 As Label
    Public WithEvents txtRep1Info3 As TextBox
    Public WithEvents txtRep1Info5 As TextBox
    Public WithEvents txtRep1Info7 As TextBox
    Public WithEvents txtRep1Info6 As TextBox
    Public WithEvents txtRep1Info8 As TextBox
    Public WithEvents txtRep1Info13 As TextBox
    Public WithEvents txtRep1Info12 As TextBox
    Public WithEvents txtRep1Info10 As TextBox
    Public WithEvents txtRep1Info9 As TextBox
    Public WithEvents txtRep1Info16 As TextBox
    Public WithEvents txtRep1Info15 As TextBox
    Public WithEvents Label8 As Label
    Public WithEvents Label5 As Label
    Public WithEvents txtRep1Info14 As TextBox
    Public WithEvents Label3 As Label
    Public WithEvents txtRep1Info17 As TextBox
    Public WithEvents Label9 As Label
    Public WithEvents txtRep1Info18 As TextBox
    Public WithEvents Label14 As Label
    Public WithEvents txtRep1Info19 As TextBox
    Public WithEvents Label15 As Label
End Class
