Partial Class WaterWorksCustomerForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtHAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHFname As System.Windows.Forms.TextBox
    Friend WithEvents txtHCname As System.Windows.Forms.TextBox
    Friend WithEvents txtSO As System.Windows.Forms.TextBox
    Friend WithEvents txtFname As System.Windows.Forms.TextBox
    Friend WithEvents txtPreHFname As System.Windows.Forms.TextBox
    Friend WithEvents txtPreHCname As System.Windows.Forms.TextBox
    Friend WithEvents txtPreFname As System.Windows.Forms.TextBox
    Friend WithEvents txtPreCname As System.Windows.Forms.TextBox
    Friend WithEvents txtCname As System.Windows.Forms.TextBox
    Friend WithEvents txtDOB As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents linkEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents linkSms As System.Windows.Forms.LinkLabel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtAnnDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSaveYes As Button
    Friend WithEvents panelShadow As Panel
    Friend WithEvents btnSaveNo As Button
    Friend WithEvents Label56 As Label
    Friend WithEvents lblMsg As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents panelSave As Panel
    Friend WithEvents panelMessage As Panel
    Friend WithEvents lblTitle As Label
End Class
