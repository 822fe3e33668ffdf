Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtBillDate As MaskedTextBox
    Public WithEvents txtType As System.Windows.Forms.TextBox
    Public WithEvents lblType As System.Windows.Forms.Label
    Public WithEvents panelItemDetail As System.Windows.Forms.Panel
    Public WithEvents txtItemQty As System.Windows.Forms.TextBox
    Public WithEvents txtItemQtyFree As System.Windows.Forms.TextBox
    Public WithEvents txtItemRate As System.Windows.Forms.TextBox
    Public WithEvents txtItemDis1 As System.Windows.Forms.TextBox
    Public WithEvents txtItemAmount As System.Windows.Forms.TextBox
    Public WithEvents txtItemName As System.Windows.Forms.TextBox
    Public WithEvents txtItemCode As System.Windows.Forms.TextBox
    Public WithEvents txtItemDis2 As System.Windows.Forms.TextBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelHeaderItem As System.Windows.Forms.Panel
    Friend WithEvents lblItemCode As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents lblItemDisc As System.Windows.Forms.Label
    Friend WithEvents lblItemRate As System.Windows.Forms.Label
    Friend WithEvents lblItemFreeQty As System.Windows.Forms.Label
    Friend WithEvents lblItemQty As System.Windows.Forms.Label
    Friend WithEvents lblItemBatch As System.Windows.Forms.Label
    Friend WithEvents lblItemAmount As System.Windows.Forms.Label
    Friend WithEvents lblItemQty1 As System.Windows.Forms.Label
    Friend WithEvents panelOptical As System.Windows.Forms.Panel
    Friend WithEvents lblHeadAdd As System.Windows.Forms.Label
    Friend WithEvents lblHeadAxis As System.Windows.Forms.Label
    Friend WithEvents lblHeadSph As System.Windows.Forms.Label
    Friend WithEvents lblHeadCyl As System.Windows.Forms.Label
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents lblAxis As System.Windows.Forms.Label
    Friend WithEvents lblCyl As System.Windows.Forms.Label
    Friend WithEvents lblSph As System.Windows.Forms.Label
    Friend WithEvents lblDia As System.Windows.Forms.Label
    Public WithEvents txtItemQty1 As System.Windows.Forms.TextBox
    Public WithEvents lblItemTaxDetail As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents panelPrintAll As Panel
    Public WithEvents Label1 As Label
End Class
