Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents txtFormat As System.Windows.Forms.TextBox
    Public WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Public WithEvents txtNote As System.Windows.Forms.TextBox
    Public WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents tabSmsEmail As System.Windows.Forms.TabPage
    Public WithEvents txtMob4 As System.Windows.Forms.TextBox
    Public WithEvents Label47 As System.Windows.Forms.Label
    Public WithEvents txtMob3 As System.Windows.Forms.TextBox
    Public WithEvents Label46 As System.Windows.Forms.Label
    Public WithEvents txtEmail4 As System.Windows.Forms.TextBox
    Public WithEvents Label45 As System.Windows.Forms.Label
    Public WithEvents txtEmail3 As System.Windows.Forms.TextBox
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents txtMob2 As System.Windows.Forms.TextBox
    Public WithEvents txtEmail2 As System.Windows.Forms.TextBox
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents Label43 As System.Windows.Forms.Label
    Public WithEvents txtBdis1 As System.Windows.Forms.TextBox
    Public WithEvents Label49 As System.Windows.Forms.Label
    Public WithEvents txtBdis2 As System.Windows.Forms.TextBox
    Public WithEvents txtIdis2 As System.Windows.Forms.TextBox
    Public WithEvents txtIdis1 As System.Windows.Forms.TextBox
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents txtSalMan As System.Windows.Forms.TextBox
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents txtCountry As System.Windows.Forms.TextBox
    Public WithEvents txtState As System.Windows.Forms.TextBox
    Public WithEvents Label52 As System.Windows.Forms.Label
    Public WithEvents Label53 As System.Windows.Forms.Label
    Public WithEvents txtRout As Windows.Forms.TextBox
End Class
