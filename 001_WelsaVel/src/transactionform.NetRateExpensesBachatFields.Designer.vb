Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtItemDetaiSGST As System.Windows.Forms.TextBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents lblItemDetailIGST As System.Windows.Forms.Label
    Friend WithEvents txtTaxOnFree As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents txtExciseItemWiseRate As System.Windows.Forms.TextBox
    Public WithEvents panelNetRate As System.Windows.Forms.Panel
    Public WithEvents Label89 As System.Windows.Forms.Label
    Public WithEvents Label88 As System.Windows.Forms.Label
    Public WithEvents txtNetRateFree As System.Windows.Forms.TextBox
    Public WithEvents txtNetRateQty As System.Windows.Forms.TextBox
    Public WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents DGV_GSTS As System.Windows.Forms.DataGridView
    Friend WithEvents panelExpensesItemWise As System.Windows.Forms.Panel
    Friend WithEvents txtExpensesItem3 As System.Windows.Forms.TextBox
    Friend WithEvents txtExpensesItemType3 As System.Windows.Forms.TextBox
    Friend WithEvents txtExpensesItem2 As System.Windows.Forms.TextBox
    Friend WithEvents txtExpensesItemType2 As System.Windows.Forms.TextBox
    Friend WithEvents txtExpensesItemType1 As System.Windows.Forms.TextBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents txtExpensesItem1 As System.Windows.Forms.TextBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Public WithEvents btnPrintEmail As WavesButton
    Friend WithEvents lblItemMrp As System.Windows.Forms.Label
    Friend WithEvents panelLineMRP As System.Windows.Forms.Panel
    Public WithEvents txtItemBatchMRP As System.Windows.Forms.TextBox
    Friend WithEvents lblItemCost As System.Windows.Forms.Label
    Friend WithEvents panelLineCost As System.Windows.Forms.Panel
    Public WithEvents txtItemCost As System.Windows.Forms.TextBox
    Friend WithEvents panelWeldaLio As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtBachatScan As System.Windows.Forms.TextBox
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents lblBachatEmail As System.Windows.Forms.Label
    Friend WithEvents lblBachatMobile As System.Windows.Forms.Label
    Friend WithEvents lblBachatAdd As System.Windows.Forms.Label
    Friend WithEvents lblBachatName As System.Windows.Forms.Label
    Friend WithEvents TxtVatGST As System.Windows.Forms.TextBox
End Class
