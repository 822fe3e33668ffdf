Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtFormulaWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtFormulaNo As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents panelVolumeDis As System.Windows.Forms.Panel
    Friend WithEvents txtVDis2 As System.Windows.Forms.TextBox
    Friend WithEvents txtVDis1 As System.Windows.Forms.TextBox
    Friend WithEvents lblVDis2Hed As System.Windows.Forms.Label
    Friend WithEvents lblVDis1Hed As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents panelTimber As System.Windows.Forms.Panel
    Public WithEvents txtLength As System.Windows.Forms.TextBox
    Public WithEvents txtHeight As System.Windows.Forms.TextBox
    Public WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lblLength As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents lblLengthHed As System.Windows.Forms.Label
    Friend WithEvents lblWidthHed As System.Windows.Forms.Label
    Friend WithEvents lblHeightHed As System.Windows.Forms.Label
    Public WithEvents txtPcs As System.Windows.Forms.TextBox
    Friend WithEvents lblPcs As System.Windows.Forms.Label
    Friend WithEvents lblPcsHed As System.Windows.Forms.Label
    Public WithEvents panelItemRegister As System.Windows.Forms.Panel
    Public WithEvents btnItem_Register_Retumns As WavesControlsLib.WavesButton
    Public WithEvents Label49 As System.Windows.Forms.Label
    Public WithEvents btnItem_Register_Purchase As WavesControlsLib.WavesButton
    Public WithEvents btnItem_Register_SaleToParty As WavesControlsLib.WavesButton
    Public WithEvents btnItem_Register_SalesDetail As WavesControlsLib.WavesButton
    Public WithEvents btnPrintAllCoverNote As WavesControlsLib.WavesButton
    Public WithEvents btnPrint_Msg As WavesControlsLib.WavesButton
    Public WithEvents panelPrintEport As System.Windows.Forms.Panel
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents btnExport_Html As WavesControlsLib.WavesButton
    Public WithEvents btnExport_Word As WavesControlsLib.WavesButton
    Public WithEvents btnExport_PDF As WavesControlsLib.WavesButton
    Public WithEvents btnExport_Quit As WavesControlsLib.WavesButton
    Friend WithEvents panelImport As System.Windows.Forms.Panel
End Class
