Partial Class StudentListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label41 As Label
    Friend WithEvents txtStatus As TextBox
    Friend WithEvents txtEntry As TextBox
    Friend WithEvents txtBirthDay As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtBirthTo As MaskedTextBox
    Friend WithEvents txtEntryFrom As MaskedTextBox
    Friend WithEvents txtEntryTo As MaskedTextBox
    Friend WithEvents lblAdd1 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents panelFilters As Panel
    Friend WithEvents txtBirthFrom As MaskedTextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents btnFilterCancel As Button
    Friend WithEvents btnFilterOk As Button
    Friend WithEvents panelDelete As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents btnDeleteNo As Button
    Friend WithEvents btnDeleteYes As Button
    Friend WithEvents panelShadow As Panel
    Friend WithEvents txtPrint As TextBox
    Friend WithEvents panelRptPrint As Panel
    Friend WithEvents btnRptCancel As Button
    Friend WithEvents btnRptView As Button
    Friend WithEvents btnRptEmail As Button
    Friend WithEvents btnRptExcel As Button
    Friend WithEvents btnRptPrint As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents cmbLabelFormat As ComboBox
    Friend WithEvents txtLabelRemark As TextBox
    Friend WithEvents Label52 As Label
    Friend WithEvents panelMenu As Panel
    Friend WithEvents btnRptLabel As Button
    Friend WithEvents Label64 As Label
    Friend WithEvents btnRptBirthday As Button
End Class
