Partial Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label41 As Label
    Friend WithEvents txtStatus As TextBox
    Friend WithEvents txtDescText As TextBox
    Friend WithEvents txtDesc As TextBox
    Friend WithEvents txtEntry As TextBox
    Friend WithEvents txtAnniv As TextBox
    Friend WithEvents txtBirthDay As TextBox
    Friend WithEvents txtMarried As TextBox
    Friend WithEvents txtCountry As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtState As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCity As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents txtAnnTo As MaskedTextBox
    Friend WithEvents txtBirthTo As MaskedTextBox
    Friend WithEvents txtEntryFrom As MaskedTextBox
    Friend WithEvents txtEntryTo As MaskedTextBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtAnnFrom As MaskedTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents panelFilters As Panel
    Friend WithEvents txtBirthFrom As MaskedTextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents btnFilterCancel As Button
    Friend WithEvents btnFilterOk As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents panelRptPrint As Panel
    Friend WithEvents btnRptCancel As Button
End Class
