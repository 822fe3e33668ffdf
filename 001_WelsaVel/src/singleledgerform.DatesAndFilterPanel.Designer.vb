Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents panelFilter As System.Windows.Forms.Panel
    Public WithEvents txtFiltOrder As System.Windows.Forms.TextBox
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents txtFiltVchType As System.Windows.Forms.TextBox
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents txtFiltAmo2 As System.Windows.Forms.TextBox
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents txtFiltAmo1 As System.Windows.Forms.TextBox
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents txtFiltNarr As System.Windows.Forms.TextBox
    Public WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents btnFiltCancel As WavesButton
    Friend WithEvents btnFiltOk As WavesButton
    Public WithEvents txtFiltLed As System.Windows.Forms.TextBox
    Public WithEvents txtFiltGroup As System.Windows.Forms.TextBox
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents Label45 As System.Windows.Forms.Label
    Public WithEvents Label46 As System.Windows.Forms.Label
    Public WithEvents txtFiltNarrType As System.Windows.Forms.TextBox
    Public WithEvents txtFiltOrderType As System.Windows.Forms.TextBox
    Public WithEvents txtFiltVchNo As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents txtFiltVchNoType As System.Windows.Forms.TextBox
    Public WithEvents txtFiltAmountType As System.Windows.Forms.TextBox
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblCompName As System.Windows.Forms.Label
    Friend WithEvents pbReturn As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrnt As WavesButton
    Public WithEvents lblGene1 As System.Windows.Forms.Label
    Public WithEvents panelGene1 As System.Windows.Forms.Panel
    Public WithEvents txtLeftMargin As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtFiltLastYear As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
End Class
