Partial Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtAreaRerpot As TextBox
    Friend WithEvents lblTin As Label
    Friend WithEvents lblPhone As Label
    Friend WithEvents lblContact As Label
    Friend WithEvents lblAdd3 As Label
    Friend WithEvents lblAdd2 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tabParty As TabPage
    Friend WithEvents lblAdd1 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTotalReport As TextBox
    Friend WithEvents txtOrderReport As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtCashCreditReport As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNumberTo As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtNumberFrom As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents txtPrint As TextBox
    Friend WithEvents cmbLabelFormat As ComboBox
    Friend WithEvents txtLabelRemark As TextBox
    Friend WithEvents btnLabelCancel As Button
    Friend WithEvents btnLabelPrint As Button
    Friend WithEvents btnLabelView As Button
    Friend WithEvents Label54 As Label
    Friend WithEvents Label57 As Label
    Public WithEvents Label50 As Label
    Friend WithEvents txtLabelNo As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents txtMultiPrintCopy As TextBox
    Friend WithEvents Label55 As Label
    Friend WithEvents txtMultiPrint As TextBox
    Friend WithEvents panelMultiPrint As Panel
    Friend WithEvents cmbMultiPrintFomat As ComboBox
    Friend WithEvents btnMultiPrintCancel As Button
End Class
