Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    Public WithEvents txtPatAdd As System.Windows.Forms.TextBox
    Public WithEvents lblPatAdd As System.Windows.Forms.Label
    Public WithEvents panelPrintShadow As System.Windows.Forms.Panel
    Public WithEvents lblRound As System.Windows.Forms.Label
    Public WithEvents txtItemNameL As System.Windows.Forms.TextBox
    Public WithEvents txtDiaL As System.Windows.Forms.TextBox
    Public WithEvents txtRemark As System.Windows.Forms.TextBox
    Public WithEvents lblRemark As System.Windows.Forms.Label
    Public WithEvents panelModify As System.Windows.Forms.Panel
    Public WithEvents btnModifyExitTransaction As System.Windows.Forms.Button
    Public WithEvents btnModifyBillNoTransaction As System.Windows.Forms.Button
    Public WithEvents btnModifyStatusTransaction As System.Windows.Forms.Button
    Public WithEvents btnModifyPartyTransaction As System.Windows.Forms.Button
    Public WithEvents btnModifyDateTransaction As System.Windows.Forms.Button
    Public WithEvents btnDetailTransaction As System.Windows.Forms.Button
    Public WithEvents btnDeleteTransaction As System.Windows.Forms.Button
    Public WithEvents btnCancelTransaction As System.Windows.Forms.Button
    Public WithEvents btnPrintTransation As System.Windows.Forms.Button
    Public WithEvents btnModifyTransaction As System.Windows.Forms.Button
    Friend WithEvents lblConverted As System.Windows.Forms.Label
    Public WithEvents panelDelete As System.Windows.Forms.Panel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents btnDeleteYes As System.Windows.Forms.Button
    Public WithEvents btnDeleteNo As System.Windows.Forms.Button
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents panelCancel As System.Windows.Forms.Panel
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents btnCancelYes As System.Windows.Forms.Button
    Public WithEvents btnCancelNo As System.Windows.Forms.Button
    Public WithEvents Label43 As System.Windows.Forms.Label
    Public WithEvents txtFormatNameJOB As System.Windows.Forms.TextBox
    Public WithEvents txtOrderNo As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblDuplicate As System.Windows.Forms.Label
    Public WithEvents BtnEmail As System.Windows.Forms.Button
End Class
