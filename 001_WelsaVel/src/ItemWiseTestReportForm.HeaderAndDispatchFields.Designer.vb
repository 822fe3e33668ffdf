Partial Class ItemWiseTestReportForm
    Inherits System.Windows.Forms.Form

    Public WithEvents txtRep1Info20 As System.Windows.Forms.TextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Public WithEvents txtReportType As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents lblProductName As System.Windows.Forms.Label
    Public WithEvents lblBatch As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents lblGrade As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents txtCases As System.Windows.Forms.TextBox
    Public WithEvents txtLori As System.Windows.Forms.TextBox
    Public WithEvents txtTpt As System.Windows.Forms.TextBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents txtGRno As System.Windows.Forms.TextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents txtMarka As System.Windows.Forms.TextBox
    Public WithEvents txtPack As System.Windows.Forms.TextBox
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtGrDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtRep1Info11 As System.Windows.Forms.TextBox
    Public WithEvents txtRep2Info12 As System.Windows.Forms.TextBox
    Public WithEvents txtRep2Info11 As System.Windows.Forms.TextBox
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents txtRep2Info10 As System.Windows.Forms.TextBox
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents txtRep2Info9 As System.Windows.Forms.TextBox
    Public WithEvents txtRep2Info8 As System.Windows.Forms.TextBox
    Public WithEvents txtRep2Info7 As System.Windows.Forms.TextBox
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents txtRep2Info4 As System.Windows.Forms.TextBox
End Class
