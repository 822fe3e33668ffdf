Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelMessage As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents panelDelete As System.Windows.Forms.Panel
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteNo As System.Windows.Forms.Button
    Friend WithEvents btnDeleteYes As System.Windows.Forms.Button
    Friend WithEvents panelSave As System.Windows.Forms.Panel
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents btnSaveNo As System.Windows.Forms.Button
    Friend WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Public WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Public WithEvents txtGroup As System.Windows.Forms.TextBox
    Public WithEvents txtPinCode As System.Windows.Forms.TextBox
    Public WithEvents Label60 As System.Windows.Forms.Label
    Public WithEvents txtGroupOfAccount As System.Windows.Forms.TextBox
    Public WithEvents lblGroupOfAccount As System.Windows.Forms.Label
    Public WithEvents txtGodwon As System.Windows.Forms.TextBox
    Public WithEvents lblGodwon As System.Windows.Forms.Label
    Public WithEvents Label55 As System.Windows.Forms.Label
    Public WithEvents Label54 As System.Windows.Forms.Label
    Public WithEvents txtExRem9 As System.Windows.Forms.TextBox
    Public WithEvents Label69 As System.Windows.Forms.Label
    Public WithEvents txtExRem8 As System.Windows.Forms.TextBox
    Public WithEvents Label68 As System.Windows.Forms.Label
    Public WithEvents txtExRem7 As System.Windows.Forms.TextBox
    Public WithEvents Label67 As System.Windows.Forms.Label
    Public WithEvents txtExRem6 As System.Windows.Forms.TextBox
    Public WithEvents Label66 As System.Windows.Forms.Label
    Public WithEvents txtExRem5 As System.Windows.Forms.TextBox
    Public WithEvents Label65 As System.Windows.Forms.Label
    Public WithEvents txtExRem4 As System.Windows.Forms.TextBox
    Public WithEvents Label64 As System.Windows.Forms.Label
    Public WithEvents txtExRem3 As System.Windows.Forms.TextBox
    Public WithEvents Label63 As System.Windows.Forms.Label
    Public WithEvents txtArea As System.Windows.Forms.TextBox
End Class
