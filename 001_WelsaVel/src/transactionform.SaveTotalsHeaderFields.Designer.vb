Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Public WithEvents btnNotSaveBill As WavesButton
    Public WithEvents btnSaveBill As WavesButton
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents txtBillDis1Amount As System.Windows.Forms.TextBox
    Public WithEvents txtBillDis2Amount As System.Windows.Forms.TextBox
    Public WithEvents txtTotalVat As System.Windows.Forms.TextBox
    Public WithEvents txtOther1Amount As System.Windows.Forms.TextBox
    Public WithEvents txtOther2Amount As System.Windows.Forms.TextBox
    Public WithEvents txtOther3Amount As System.Windows.Forms.TextBox
    Public WithEvents txtBillDis1Per As System.Windows.Forms.TextBox
    Public WithEvents txtBillDis2Per As System.Windows.Forms.TextBox
    Public WithEvents lblTotalItemDiscount As System.Windows.Forms.Label
    Public WithEvents lblTotalSub As System.Windows.Forms.Label
    Public WithEvents lblSubTotalHed As System.Windows.Forms.Label
    Public WithEvents lblItemDisTotalHed As System.Windows.Forms.Label
    Public WithEvents lblBilldisHed As System.Windows.Forms.Label
    Public WithEvents lblVatTotalHed As System.Windows.Forms.Label
    Public WithEvents lblBillDisPerHed1 As System.Windows.Forms.Label
    Public WithEvents lblBillDisPerHed2 As System.Windows.Forms.Label
    Public WithEvents panelTotals As System.Windows.Forms.Panel
    Public WithEvents txtSalesMan As System.Windows.Forms.TextBox
    Public WithEvents txtBillNo As System.Windows.Forms.TextBox
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Public WithEvents txtBillToName As System.Windows.Forms.TextBox
    Public WithEvents lblSalesMan As System.Windows.Forms.Label
    Public WithEvents lblBillNo As System.Windows.Forms.Label
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents lblBillToName As System.Windows.Forms.Label
    Public WithEvents lblBillDate As System.Windows.Forms.Label
    Public WithEvents panelHeader As System.Windows.Forms.Panel
End Class
