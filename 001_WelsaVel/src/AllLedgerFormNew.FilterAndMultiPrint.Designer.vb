Partial Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    Public WithEvents txtTransaction As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents pbReturn As System.Windows.Forms.PictureBox
    Public WithEvents lblCode As System.Windows.Forms.Label
    Public WithEvents panelCode As System.Windows.Forms.Panel
    Public WithEvents panelFilter As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtFiltTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFiltFrom As System.Windows.Forms.MaskedTextBox
    Public WithEvents btnFiltCancel As System.Windows.Forms.Button
    Public WithEvents btnFiltOk As System.Windows.Forms.Button
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents txtFiltOpe As System.Windows.Forms.TextBox
    Public WithEvents txtFiltBal As System.Windows.Forms.TextBox
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents txtFiltOrderBy As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtFiltOrder As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalCredit As System.Windows.Forms.Label
    Friend WithEvents lblTotalDebit As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Public WithEvents panelMultiPrint As System.Windows.Forms.Panel
    Public WithEvents txtLeftMargin As System.Windows.Forms.TextBox
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents txtPVch As System.Windows.Forms.TextBox
    Public WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents btnCancleMulti As System.Windows.Forms.Button
    Friend WithEvents btnPrnt As System.Windows.Forms.Button
    Friend WithEvents btnViw As System.Windows.Forms.Button
    Public WithEvents txtPage As System.Windows.Forms.TextBox
    Public WithEvents txtStyle As System.Windows.Forms.TextBox
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label

End Class
