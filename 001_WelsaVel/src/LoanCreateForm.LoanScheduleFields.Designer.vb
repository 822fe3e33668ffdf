Partial Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtEMIperYear As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtYear As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtExtraPayment As TextBox
    Friend WithEvents txtFromDate As TextBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents txtIntRate As TextBox
    Friend WithEvents txtLoanAmount As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents DGV As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents txtEmiAmount As TextBox
    Friend WithEvents txtEMInumber As TextBox
    Friend WithEvents txtTotalInt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtActEmiNumner As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtIntType As TextBox
    Friend WithEvents btnCalculate As Button
    Friend WithEvents txtPeriodType As TextBox
    Friend WithEvents panelSave As Panel
    Friend WithEvents Label58 As Label
    Friend WithEvents btnSaveNo As Button
    Friend WithEvents btnSaveYes As Button
    Friend WithEvents panelShadow As Panel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label2 As Label
    Friend WithEvents txtLoanNumber As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtEntryDate As MaskedTextBox
End Class
