Partial Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label9 As Label
    Friend WithEvents txtFileCharges As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtChasisNo As TextBox
    Friend WithEvents txtMake As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtModel As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtEngineNo As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtKeyNo As TextBox
    Friend WithEvents txtVehicleNo As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents txtInsAmount As TextBox
    Friend WithEvents txtDealerName As TextBox
    Friend WithEvents txtInsBy As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txtInsPremium As TextBox
    Friend WithEvents txtDealerAddress As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txtInsAgent As TextBox
    Friend WithEvents txtPolicyDate As TextBox
    Friend WithEvents txtPolicyNo As TextBox
    Friend WithEvents txtBillDate As TextBox
    Friend WithEvents txtBillNo As TextBox
    Friend WithEvents txtCoverNote As TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label31 As Label
End Class
