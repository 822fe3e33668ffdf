Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    Public WithEvents txtExRem2 As System.Windows.Forms.TextBox
    Public WithEvents Label62 As System.Windows.Forms.Label
    Public WithEvents txtExRem1 As System.Windows.Forms.TextBox
    Public WithEvents Label61 As System.Windows.Forms.Label
    Public WithEvents txtHideLedger As System.Windows.Forms.TextBox
    Public WithEvents Label70 As System.Windows.Forms.Label
    Public WithEvents txtBankN As System.Windows.Forms.TextBox
    Public WithEvents txtBankB As System.Windows.Forms.TextBox
    Public WithEvents Label72 As System.Windows.Forms.Label
    Public WithEvents Label71 As System.Windows.Forms.Label
    Public WithEvents txtSendSMS As System.Windows.Forms.TextBox
    Public WithEvents Label73 As System.Windows.Forms.Label
    Public WithEvents txtGstin As System.Windows.Forms.TextBox
    Public WithEvents txtGSTHead As System.Windows.Forms.TextBox
    Public WithEvents Label75 As System.Windows.Forms.Label
    Public WithEvents Label74 As System.Windows.Forms.Label
    Public WithEvents txtGstType As System.Windows.Forms.TextBox
    Public WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents txtHikeRate As System.Windows.Forms.TextBox
    Public WithEvents Label76 As System.Windows.Forms.Label
    Public WithEvents TxtOthersTCS As System.Windows.Forms.TextBox
    Public WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents LblClose As System.Windows.Forms.Label
    Friend WithEvents TabBank As System.Windows.Forms.TabPage
    Public WithEvents Label78 As System.Windows.Forms.Label
    Public WithEvents TxtBankAccountNo As System.Windows.Forms.TextBox
    Public WithEvents Label87 As System.Windows.Forms.Label
    Public WithEvents Label85 As System.Windows.Forms.Label
    Public WithEvents Label83 As System.Windows.Forms.Label
    Public WithEvents Label82 As System.Windows.Forms.Label
    Public WithEvents Label81 As System.Windows.Forms.Label
    Public WithEvents Label80 As System.Windows.Forms.Label
    Public WithEvents TxtBankChequeSer As System.Windows.Forms.TextBox
    Public WithEvents Label86 As System.Windows.Forms.Label
    Public WithEvents TxtBankUPI As System.Windows.Forms.TextBox
    Public WithEvents Label84 As System.Windows.Forms.Label
    Public WithEvents Label79 As System.Windows.Forms.Label
End Class
