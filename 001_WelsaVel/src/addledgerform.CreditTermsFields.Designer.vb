Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents txtMethod As System.Windows.Forms.TextBox
    Public WithEvents txtTransport As System.Windows.Forms.TextBox
    Public WithEvents txtLedgerType As System.Windows.Forms.TextBox
    Public WithEvents txtRate As System.Windows.Forms.TextBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents txtCreditDays As System.Windows.Forms.TextBox
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents txtIntrest As System.Windows.Forms.TextBox
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents txtLimitAmt As System.Windows.Forms.TextBox
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents txtLimitDays As System.Windows.Forms.TextBox
    Public WithEvents txtLimitBills As System.Windows.Forms.TextBox
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents txtCondition As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents txtMonDay As System.Windows.Forms.TextBox
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents txtSatDay As System.Windows.Forms.TextBox
    Public WithEvents txtFriDay As System.Windows.Forms.TextBox
    Public WithEvents txtThuDay As System.Windows.Forms.TextBox
    Public WithEvents txtWedDay As System.Windows.Forms.TextBox
    Public WithEvents txtSunDay As System.Windows.Forms.TextBox
    Public WithEvents txtTueDay As System.Windows.Forms.TextBox
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
End Class
