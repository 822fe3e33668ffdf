Partial Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblDelvDate As System.Windows.Forms.Label
    Friend WithEvents lblDueAmount As System.Windows.Forms.Label
    Friend WithEvents lblAdvAmount As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents panelLabelSetting As System.Windows.Forms.Panel
    Public WithEvents btnJobCardView As System.Windows.Forms.Button
    Public WithEvents btnLabelPrint As System.Windows.Forms.Button
    Public WithEvents btNLabelPriview As System.Windows.Forms.Button
    Public WithEvents btnJobCardPrint As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelJobPrint As Panel
    Public WithEvents btnLabelCancel As Button
    Friend WithEvents txtLabelDatePrint As MaskedTextBox
    Friend WithEvents Label52 As Label
    Friend WithEvents txtLabelFormat As TextBox
    Friend WithEvents txtLabelPrint As TextBox
    Friend WithEvents txtLabelRemark As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents txtLabelNo As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents panelJobModifyList As Panel
    Friend WithEvents panelMenuPrint As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents btnMenuJob As System.Windows.Forms.Button
    Public WithEvents btnMenuLabel As System.Windows.Forms.Button
    Friend WithEvents pbReport As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Public WithEvents btnMenuCancel As System.Windows.Forms.Button
    Friend WithEvents Label12 As Label
    Public WithEvents btnJobCardCancel As Button
    Public WithEvents txtFormatNameJOB As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtJobPrint As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtJobPrintCopies As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents lblBookedTime As Label
    Friend WithEvents panelFooter As Panel
End Class
