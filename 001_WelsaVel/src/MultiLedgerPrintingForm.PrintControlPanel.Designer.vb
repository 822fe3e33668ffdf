Partial Class MultiLedgerPrintingForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAcGroup As System.Windows.Forms.Label
    Friend WithEvents lblCreditHed As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents pbSms As System.Windows.Forms.PictureBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDebitHed As System.Windows.Forms.Label
    Public WithEvents lblComp As System.Windows.Forms.Label
    Friend WithEvents cmbGraphStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblCityHed As System.Windows.Forms.Label
    Public WithEvents lblCode As System.Windows.Forms.Label
    Public WithEvents btnMonthly As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents panelPrintShadow As System.Windows.Forms.Panel
    Friend WithEvents pbReturn As System.Windows.Forms.PictureBox
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Public WithEvents panelPrintControl As System.Windows.Forms.Panel
    Public WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbLedger As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtBalance As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtPEno As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtPBno As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtPSno As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtAddCont As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnCancelPrint As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents txtOpening As System.Windows.Forms.TextBox
    Public WithEvents txtTransaction As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents pbExcel As System.Windows.Forms.PictureBox
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Public WithEvents btnLedger As System.Windows.Forms.Button

End Class
