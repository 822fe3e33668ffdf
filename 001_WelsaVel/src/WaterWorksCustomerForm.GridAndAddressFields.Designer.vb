Partial Class WaterWorksCustomerForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"


    Friend WithEvents panelPrint As System.Windows.Forms.Panel
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents panelGrid As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents txtQuery1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDateAdd As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtMarried As System.Windows.Forms.TextBox
    Friend WithEvents txtHCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtHState As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtHTehsil As System.Windows.Forms.TextBox
    Friend WithEvents txtHPost As System.Windows.Forms.TextBox
    Friend WithEvents txtTehsil As System.Windows.Forms.TextBox
    Friend WithEvents txtHCity As System.Windows.Forms.TextBox
    Friend WithEvents txtPost As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtHAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
#End Region

End Class
