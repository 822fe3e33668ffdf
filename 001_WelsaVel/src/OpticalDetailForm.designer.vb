Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    Public WithEvents txtL_qty As System.Windows.Forms.TextBox
    Public WithEvents txtL_add As System.Windows.Forms.TextBox
    Public WithEvents lblDia As System.Windows.Forms.Label
    Public WithEvents lblSph As System.Windows.Forms.Label
    Public WithEvents lblL_amount As System.Windows.Forms.Label
    Public WithEvents lblR_amount As System.Windows.Forms.Label
    Public WithEvents lblItemName As System.Windows.Forms.Label
    Public WithEvents lblLeftEye As System.Windows.Forms.Label
    Public WithEvents lblRightEye As System.Windows.Forms.Label
    Public WithEvents lblFrameName As System.Windows.Forms.Label
    Public WithEvents panelEntryItem As System.Windows.Forms.Panel
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents lblDelDate As System.Windows.Forms.Label
    Public WithEvents lblPartyName As System.Windows.Forms.Label
    Public WithEvents lblEntryNo As System.Windows.Forms.Label
    Public WithEvents lblEntryDate As System.Windows.Forms.Label
    Public WithEvents panelEntryMain As System.Windows.Forms.Panel
End Class
