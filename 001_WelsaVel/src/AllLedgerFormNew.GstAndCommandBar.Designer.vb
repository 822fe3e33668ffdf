Partial Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    Public WithEvents Label42 As Label
    Public WithEvents txtMultiContinue As TextBox
    Public WithEvents Label33 As Label
    Public WithEvents TxtBalanceAmount As TextBox
    Public WithEvents TxtCreditAmount As TextBox
    Public WithEvents Label34 As Label
    Public WithEvents Label36 As Label
    Public WithEvents panelGst As Panel
    Public WithEvents txtGstinHead As TextBox
    Public WithEvents txtGstin As TextBox
    Public WithEvents Label44 As Label
    Public WithEvents Label45 As Label
    Public WithEvents Label46 As Label
    Public WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnExcelMulti As Button
    Friend WithEvents pbWhatsApp As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LblOutstandingCmd As Label
    Friend WithEvents LblLedgerCmd As Label
    Friend WithEvents LblGroupCmd As Label
    Friend WithEvents LblHistoryCmd As Label
    Friend WithEvents LblFindCmd As Label
    Friend WithEvents LblBalOnlyCmd As Label
    Friend WithEvents LblCityCmd As Label
    Friend WithEvents LblShowAllCmd As Label
    Friend WithEvents LblRefreshCmd As Label
    Friend WithEvents LblModifyCmd As Label
    Friend WithEvents LblNewCmd As Label
    Friend WithEvents LblPrintCmd As Label
    Friend WithEvents PbShare As PictureBox
    Public WithEvents TxtDebitAmount As TextBox
    Public WithEvents Label18 As Label
    Public WithEvents TxtBalanceSign As TextBox
    Public WithEvents TxtCreditSign As TextBox
    Public WithEvents TxtDebitSign As TextBox
    Public WithEvents PbCallPhone As PictureBox
    Public WithEvents PbCallWhatsApp As PictureBox
    Public WithEvents LblTitle As Label
    Public WithEvents LblCompName As Label
    Friend WithEvents PbBankExcel As PictureBox
End Class
