Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lblCredit As System.Windows.Forms.Label
    Public WithEvents lblDebit As System.Windows.Forms.Label
    Public WithEvents lblPartiCulars As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents panelFooter As System.Windows.Forms.Panel
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Friend WithEvents lblCompFine As System.Windows.Forms.Label
    Friend WithEvents lblCompName As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtCD As System.Windows.Forms.TextBox
    Friend WithEvents txtVchNo As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark1 As System.Windows.Forms.TextBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents btnSaveNo As System.Windows.Forms.Button
    Public WithEvents btnSaveYes As System.Windows.Forms.Button
    Public WithEvents panelExit As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnExitNo As System.Windows.Forms.Button
    Public WithEvents btnExitYes As System.Windows.Forms.Button
    Public WithEvents btnNext As System.Windows.Forms.Button
    Public WithEvents btnPrintAdvise As System.Windows.Forms.Button
    Public WithEvents panelDelete As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents btnDeleteYes As System.Windows.Forms.Button
    Public WithEvents btnDeleteNo As System.Windows.Forms.Button
    Friend WithEvents txtVchType As System.Windows.Forms.TextBox
    Public WithEvents lblEntryDay As System.Windows.Forms.Label
    Friend WithEvents panelVchType As System.Windows.Forms.Panel
    Friend WithEvents DGV_Type As System.Windows.Forms.DataGridView
    Public WithEvents lblBalanceHed As System.Windows.Forms.Label
    Public WithEvents lblBalance As System.Windows.Forms.Label
    Public WithEvents panelChq As System.Windows.Forms.Panel
    Public WithEvents txtCheque As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents panelPrint As System.Windows.Forms.Panel
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents btnPrintNo As System.Windows.Forms.Button
End Class
