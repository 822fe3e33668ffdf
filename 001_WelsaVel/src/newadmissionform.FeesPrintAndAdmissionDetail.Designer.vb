Partial Class newadmissionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Public WithEvents panelPrint As Panel
    Public WithEvents btnExport As Button
    Public WithEvents Label32 As Label
    Public WithEvents btnPrintQuit As Button
    Public WithEvents btnView As Button
    Public WithEvents btnPrint As Button
    Public WithEvents txtFormatName As TextBox
    Friend WithEvents panelFees As Panel
    Public WithEvents lblNetAmount As Label
    Public WithEvents lblDAmo As Label
    Public WithEvents lblFees As Label
    Public WithEvents lblSection As Label
    Public WithEvents lblCourseName As Label
    Public WithEvents lblSno As Label
    Friend WithEvents panelFeesDGV As Panel
    Public WithEvents txtNetFees As TextBox
    Public WithEvents txtDisA As TextBox
    Public WithEvents txtFees As TextBox
    Public WithEvents txtSection As TextBox
    Public WithEvents txtCourseName As TextBox
    Friend WithEvents DGV_Course As DataGridView
    Friend WithEvents tabAdmiDetail As TabPage
    Public WithEvents lblTotalAmount As Label
    Public WithEvents Label5 As Label
    Public WithEvents txtState As TextBox
    Public WithEvents txtCountry As TextBox
    Public WithEvents Label30 As Label
    Public WithEvents Label31 As Label
    Public WithEvents txtRemark As TextBox
    Public WithEvents Label33 As Label
    Public WithEvents txtClassName As TextBox
    Public WithEvents txtAcGroup As TextBox
    Public WithEvents Label35 As Label
    Public WithEvents Label34 As Label
End Class
