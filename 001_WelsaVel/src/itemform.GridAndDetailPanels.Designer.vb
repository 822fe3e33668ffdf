Imports MaterialSkin
Imports MaterialSkin.Controls
Partial Class itemform
    Inherits System.Windows.Forms.Form

    Friend WithEvents DGV As DataGridView
    Friend WithEvents panelSearch As Panel
    Friend WithEvents panelDetail2 As Panel
    Friend WithEvents panelHeader As Panel
    Friend WithEvents panelFooter As Panel
    Friend WithEvents lblTitle As Label
    Public WithEvents lblCode As Label
    Friend WithEvents panelDetail1 As Panel
    Public WithEvents lblSaleMargin As Label
    Public WithEvents lblSaleFtaxRate As Label
    Public WithEvents lblSaleType As Label
    Public WithEvents lblRateB As Label
    Public WithEvents lblMRP As Label
    Public WithEvents Label17 As Label
    Public WithEvents Label16 As Label
    Public WithEvents Label15 As Label
    Public WithEvents Label14 As Label
    Public WithEvents Label13 As Label
    Public WithEvents lblFreeSchm As Label
    Public WithEvents lblPurFtaxRate As Label
    Public WithEvents lblPurType As Label
    Public WithEvents lblPCost As Label
    Public WithEvents lblPRate As Label
    Public WithEvents Label12 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label8 As Label
    Public WithEvents Label7 As Label
    Public WithEvents Label5 As Label
    Friend WithEvents panelDetail3 As Panel
    Public WithEvents lblCategary As Label
    Public WithEvents Label10 As Label
    Public WithEvents Image1 As PictureBox
    Public WithEvents lblBarcode As Label
    Public WithEvents Label9 As Label
    Public WithEvents lblGroupName As Label
    Public WithEvents Label28 As Label
    Friend WithEvents panelBorder As Panel
    Public WithEvents lblSearch As Label
    Public WithEvents Label6 As Label
    Public WithEvents Label4 As Label
    Public WithEvents lblCount As Label
    Public WithEvents lblConv As Label
    Public WithEvents Label11 As Label
    Friend WithEvents BKG As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblStore As Label
    Public WithEvents lblPacking As Label
    Public WithEvents lblName As Label
    Public WithEvents lblBalance As Label
    Public WithEvents lblRate As Label
    Public WithEvents lblUnit As Label

    Public WithEvents panelSelectPeriod As Panel
    Friend WithEvents txtDateTo As Global.System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFrom As Global.System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker2 As Global.System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As Global.System.Windows.Forms.DateTimePicker
    Public WithEvents btnCancel As Button
    Public WithEvents btnAccept As Button
    Public WithEvents lbldatefrom As Label
    Public WithEvents lblDateto As Label
    Public WithEvents lblSelectPeriodHead As Label
    Public WithEvents panelShadow As Panel
    Public WithEvents panelChoice As Panel
End Class
