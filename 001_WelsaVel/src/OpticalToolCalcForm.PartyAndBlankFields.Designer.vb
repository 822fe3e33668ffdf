Partial Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form

    Public WithEvents btnExitPrint As System.Windows.Forms.Button
    Public WithEvents btnJobPreviewSingle As System.Windows.Forms.Button
    Public WithEvents BtnWhatsApp As System.Windows.Forms.Button
    Public WithEvents BtnEmail As System.Windows.Forms.Button
    Friend WithEvents panelPartyDetail As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Public WithEvents lblEntryDate As System.Windows.Forms.Label
    Public WithEvents lblEntryNo As System.Windows.Forms.Label
    Public WithEvents lblPartyName As System.Windows.Forms.Label
    Public WithEvents lblDelDate As System.Windows.Forms.Label
    Public WithEvents txtPartyName As System.Windows.Forms.TextBox
    Public WithEvents txtEntryNo As System.Windows.Forms.TextBox
    Friend WithEvents txtEntryDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtDelDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Public WithEvents TxtSalMan As System.Windows.Forms.TextBox
    Public WithEvents LblSalesMan As System.Windows.Forms.Label
    Public WithEvents panelEntryMain As System.Windows.Forms.Panel
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents TxtRIndexBlank As System.Windows.Forms.TextBox
    Public WithEvents TxtLBaseBlank As System.Windows.Forms.TextBox
    Public WithEvents TxtRBaseBlank As System.Windows.Forms.TextBox
    Public WithEvents TxtLItemBlank As System.Windows.Forms.TextBox
    Public WithEvents TxtRItemBlank As System.Windows.Forms.TextBox
    Public WithEvents TxtLSagBlank As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents TxtLIndexBlank As System.Windows.Forms.TextBox
    Public WithEvents TxtRSagBlank As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
End Class
