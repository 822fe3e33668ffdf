Partial Class OutStandingForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents panelPrintControl As System.Windows.Forms.Panel
    Friend WithEvents btnCancelPrint As System.Windows.Forms.Button
    Friend WithEvents btnPrintOut As System.Windows.Forms.Button
    Public WithEvents txtPage As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Public WithEvents lblCompName As System.Windows.Forms.Label
    Public WithEvents txtAddress As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtLastRec As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDay4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDay3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDay2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDay1 As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblPd As System.Windows.Forms.Label
    Public WithEvents txtIndexOnPrint As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents txtAdjusment As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblRecPDC As System.Windows.Forms.Label
    Friend WithEvents txtPenalty As System.Windows.Forms.TextBox
    Friend WithEvents txtNoDues As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtPrintEmi As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNoDuesSign As System.Windows.Forms.TextBox
    Friend WithEvents PbWhatsApp As System.Windows.Forms.PictureBox
    Friend WithEvents LblPrincipal As System.Windows.Forms.Label
    Friend WithEvents LblInterest As System.Windows.Forms.Label
    Public WithEvents LblTotalIntHead As System.Windows.Forms.Label
    Public WithEvents LblTotalInt As System.Windows.Forms.Label
    Public WithEvents LblTotalPrincHead As System.Windows.Forms.Label
    Public WithEvents LblTotalPrinc As System.Windows.Forms.Label
    Friend WithEvents TxtDiscontinue As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents LblSelectedTotal As System.Windows.Forms.Label
End Class
