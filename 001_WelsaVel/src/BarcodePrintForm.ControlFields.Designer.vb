Partial Class BarcodePrintForm
   Inherits System.Windows.Forms.Form

   Friend WithEvents DGV As DataGridView
   Friend WithEvents lblTitle As System.Windows.Forms.Label
   Friend WithEvents panelHeader As Panel
   Friend WithEvents lblQtyPrint As System.Windows.Forms.Label
   Friend WithEvents lblBarcode As System.Windows.Forms.Label
   Friend WithEvents lblItemPacking As System.Windows.Forms.Label
   Friend WithEvents lblItemName As System.Windows.Forms.Label
   Friend WithEvents panelBarcodePrint As Panel
   Friend WithEvents btnQuit As Button
   Friend WithEvents btnView As Button
   Friend WithEvents btnPrint As Button
   Friend WithEvents lblSelQtyHed As System.Windows.Forms.Label
   Friend WithEvents lblTotalQtyHed As System.Windows.Forms.Label
   Friend WithEvents lblTotQty As System.Windows.Forms.Label
   Friend WithEvents lblSelQty As System.Windows.Forms.Label
   Friend WithEvents Timer1 As Timer
   Friend WithEvents CheckBox1 As CheckBox
   Friend WithEvents txtQty As TextBox
   Friend WithEvents panelSearch As Panel
   Friend WithEvents panelOrder As Panel
   Friend WithEvents btnOrderQuit As Button
   Friend WithEvents txtCyl As TextBox
   Friend WithEvents lblCyl As System.Windows.Forms.Label
   Friend WithEvents lblSph As System.Windows.Forms.Label
   Friend WithEvents txtSph As TextBox
   Friend WithEvents Label5 As System.Windows.Forms.Label
   Friend WithEvents txtCylStart As TextBox
   Friend WithEvents txtSphStart As TextBox
   Friend WithEvents btnOrderGrid As Button
   Friend WithEvents panelShadow As Panel
   Public WithEvents lblSearch As System.Windows.Forms.Label
   Public WithEvents Label6 As System.Windows.Forms.Label
   Public WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents btnPrintNo As Button
   Friend WithEvents Label52 As System.Windows.Forms.Label
   Friend WithEvents txtPrint As TextBox
   Friend WithEvents txtLabelRemark As TextBox
   Friend WithEvents Label54 As System.Windows.Forms.Label
   Friend WithEvents Label57 As System.Windows.Forms.Label
   Friend WithEvents txtLabelNo As TextBox
   Friend WithEvents Label60 As System.Windows.Forms.Label
   Friend WithEvents Label61 As System.Windows.Forms.Label
   Friend WithEvents txtFormat As TextBox
   Friend WithEvents txtDatePrint As MaskedTextBox
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Private Label As Short
End Class
