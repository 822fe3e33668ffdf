Partial Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    Public WithEvents txtOthers As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtValue As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblComp As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Public WithEvents lblHedType As System.Windows.Forms.Label
    Public WithEvents frmType As System.Windows.Forms.Panel
    Public WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents panelFilter As System.Windows.Forms.Panel
    Friend WithEvents txtFiltCashCredit As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtFiltMr As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltCity As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtFiltParty As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtFiltRout As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtFiltNoTo As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtFiltNoFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltArea As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtFiltDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtFiltDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents btnFiltAccept As System.Windows.Forms.Button
    Friend WithEvents btnFiltCancel As System.Windows.Forms.Button
    Public WithEvents LblHedCity As System.Windows.Forms.Label
    Public WithEvents frmCity As System.Windows.Forms.Panel
    Friend WithEvents PbExcel As System.Windows.Forms.PictureBox
End Class
