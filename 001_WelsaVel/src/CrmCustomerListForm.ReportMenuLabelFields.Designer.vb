Partial Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAnnTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAnnFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtEntry As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtEntryTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDescText As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtEntryFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents panelMenu As System.Windows.Forms.Panel
    Friend WithEvents btnRptLabel As System.Windows.Forms.Button
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents btnRptBirthday As System.Windows.Forms.Button
    Friend WithEvents btnRptAnniversary As System.Windows.Forms.Button
    Friend WithEvents btnRptTelephoneBook As System.Windows.Forms.Button
    Friend WithEvents btnRptAddressBook As System.Windows.Forms.Button
    Friend WithEvents panelLabel As System.Windows.Forms.Panel
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtPrint As System.Windows.Forms.TextBox
    Friend WithEvents cmbLabelFormat As System.Windows.Forms.ComboBox
    Friend WithEvents txtLabelRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnLabelCancel As System.Windows.Forms.Button
    Friend WithEvents btnLabelView As System.Windows.Forms.Button
    Friend WithEvents btnLabelPrint As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtLabelNo As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents panelRptPrint As System.Windows.Forms.Panel
    Friend WithEvents btnRptCancel As System.Windows.Forms.Button
    Friend WithEvents btnRptView As System.Windows.Forms.Button
    Friend WithEvents btnRptPrint As System.Windows.Forms.Button
    Friend WithEvents btnRptEmail As System.Windows.Forms.Button
    Friend WithEvents btnRptExcel As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btn As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabDetail As System.Windows.Forms.TabPage
End Class
