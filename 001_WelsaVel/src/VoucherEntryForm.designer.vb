Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lblDate As System.Windows.Forms.Label
    Public WithEvents lblFor As System.Windows.Forms.Label
    Public WithEvents lblVchNo As System.Windows.Forms.Label
    Public WithEvents lblVchTypeHed As System.Windows.Forms.Label
    Public WithEvents panelTop As System.Windows.Forms.Panel
    Public WithEvents panelRemark As System.Windows.Forms.Panel
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblTotalCr As Label
    Public WithEvents lblTotalDr As Label
End Class
