Partial Class LoanListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtFiltDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtFiltDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtEXTRACOPY As System.Windows.Forms.TextBox
    Friend WithEvents panelMultiPrint As System.Windows.Forms.Panel
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtORIGINAL As System.Windows.Forms.TextBox
    Friend WithEvents txtFormatName As System.Windows.Forms.TextBox
    Friend WithEvents txtTRIPLICATE As System.Windows.Forms.TextBox
    Friend WithEvents txtDUPLICATE As System.Windows.Forms.TextBox
    Friend WithEvents txtMultiPrint As System.Windows.Forms.TextBox
    Friend WithEvents btnMultiPrintCancel As System.Windows.Forms.Button
    Friend WithEvents btnMultiPrintOk As System.Windows.Forms.Button
    Friend WithEvents lblMultiPrintFormatHed As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents panelFilter As System.Windows.Forms.Panel
    Friend WithEvents cmbGraphStyle As System.Windows.Forms.ComboBox
    Friend WithEvents panelLabel As System.Windows.Forms.Panel
    Friend WithEvents txtLabelDatePrint As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtLabelFormatName As System.Windows.Forms.TextBox
    Friend WithEvents txtPrint As System.Windows.Forms.TextBox
    Friend WithEvents txtLabelRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnLabelCancel As System.Windows.Forms.Button
    Friend WithEvents btnLabelView As System.Windows.Forms.Button
    Friend WithEvents btnLabelPrint As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtLabelNo As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
