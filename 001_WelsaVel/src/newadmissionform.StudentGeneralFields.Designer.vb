Partial Class newadmissionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Public WithEvents txtScholar As System.Windows.Forms.TextBox
    Public WithEvents txtCity As System.Windows.Forms.TextBox
    Public WithEvents txtReligion As System.Windows.Forms.TextBox
    Public WithEvents txtLadd As System.Windows.Forms.TextBox
    Public WithEvents txtPadd2 As System.Windows.Forms.TextBox
    Public WithEvents txtPadd1 As System.Windows.Forms.TextBox
    Public WithEvents txtMname As System.Windows.Forms.TextBox
    Public WithEvents txtFname As System.Windows.Forms.TextBox
    Public WithEvents txtSName As System.Windows.Forms.TextBox
    Public WithEvents txtMF As System.Windows.Forms.TextBox
    Public WithEvents btnSImage As System.Windows.Forms.Button
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents pbSImage As System.Windows.Forms.PictureBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents tabControl As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabParents As System.Windows.Forms.TabPage
    Friend WithEvents txtAdmitDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDOB As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Public WithEvents txtCategary As System.Windows.Forms.TextBox
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents btnSaveQuit As System.Windows.Forms.Button
    Public WithEvents btnSaveNo As System.Windows.Forms.Button
    Public WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtFDOB As System.Windows.Forms.MaskedTextBox

End Class
