Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Public WithEvents txtAxis As System.Windows.Forms.TextBox
    Public WithEvents txtCyl As System.Windows.Forms.TextBox
    Public WithEvents txtSph As System.Windows.Forms.TextBox
    Friend WithEvents txtItemDetailTaxInEx As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtBED As System.Windows.Forms.TextBox
    Friend WithEvents txtEC As System.Windows.Forms.TextBox
    Friend WithEvents txtHEC As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtExciseOn As System.Windows.Forms.TextBox
    Friend WithEvents panelExciseDetail As System.Windows.Forms.Panel
    Friend WithEvents txtExciseMrp As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents btnPrintAllLabel As WavesButton
    Friend WithEvents panelBottomCentre As System.Windows.Forms.Panel
    Friend WithEvents lblCentre As System.Windows.Forms.Label
    Friend WithEvents lblStore As System.Windows.Forms.Label
    Friend WithEvents panelStore As System.Windows.Forms.Panel
    Friend WithEvents txtStoreTo As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtStoreFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtCalculation As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Public WithEvents panelCancel As System.Windows.Forms.Panel
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents btnCancelYes As WavesButton
    Public WithEvents btnCancelNo As WavesButton
    Public WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Public WithEvents lblOldBillAmountAmt As System.Windows.Forms.Label
    Public WithEvents lblOldBillAmountHed As System.Windows.Forms.Label
    Friend WithEvents OldDeal_DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelFormula As Panel
    Friend WithEvents txtFormulaMultiply As TextBox
End Class
