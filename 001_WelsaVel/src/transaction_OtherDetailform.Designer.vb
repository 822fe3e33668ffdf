Partial Class transaction_OtherDetailform
    Inherits System.Windows.Forms.Form

    Public WithEvents txtRemark3 As System.Windows.Forms.TextBox
    Public WithEvents txtRemark2 As System.Windows.Forms.TextBox
    Public WithEvents txtRemark1 As System.Windows.Forms.TextBox
    Public WithEvents txtPM As System.Windows.Forms.TextBox
    Public WithEvents txtCases As System.Windows.Forms.TextBox
    Public WithEvents txtGrNo As System.Windows.Forms.TextBox
    Public WithEvents txtTransport As System.Windows.Forms.TextBox
    Public WithEvents lblRem1 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents panelMain As System.Windows.Forms.Panel
End Class
