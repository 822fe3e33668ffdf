Partial Class transaction_OtherDetailform
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtGrDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtDueDays As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDueDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelButton As System.Windows.Forms.Panel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Public WithEvents txtIssueTime As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtOrderDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtOrderNo As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtOrderBookBy As System.Windows.Forms.TextBox
    Public WithEvents txtForm As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents txtFormNo As System.Windows.Forms.TextBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Public WithEvents txtDispTime As System.Windows.Forms.TextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnAddImage As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Public WithEvents lblRem4 As Label
    Public WithEvents lblRem3 As Label
    Public WithEvents lblRem2 As Label
    Friend WithEvents panelBack As Panel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Public WithEvents txtPortOfLoading As TextBox
    Public WithEvents txtRemark5 As TextBox
    Public WithEvents txtPreCarriageBy As TextBox
    Public WithEvents txtPlaceOfReceipt As TextBox
End Class
