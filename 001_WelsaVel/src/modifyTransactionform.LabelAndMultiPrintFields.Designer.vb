Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnEmailSoft As WavesButton
    Friend WithEvents btnSaveCSV As WavesButton
    Friend WithEvents btnEmailCSV As WavesButton
    Friend WithEvents btnPrintLabel As WavesButton
    Public WithEvents panelWait As System.Windows.Forms.Panel
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents panelLabel As System.Windows.Forms.Panel
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtLabelNo As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtLabelRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnLabelCancel As WavesButton
    Friend WithEvents btnLabelView As WavesButton
    Friend WithEvents btnLabelPrint As WavesButton
    Friend WithEvents pbReport As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbDetail As System.Windows.Forms.PictureBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtPrint As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltCashCredit As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents panelMultiPrint As System.Windows.Forms.Panel
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtMultiPrint As System.Windows.Forms.TextBox
    Friend WithEvents btnMultiPrintCancel As WavesButton
    Friend WithEvents btnMultiPrintOk As WavesButton
    Friend WithEvents lblMultiPrintFormatHed As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtORIGINAL As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtRemarkCond As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents lblPrn As System.Windows.Forms.Label
    Public WithEvents panelPrn As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker

End Class
