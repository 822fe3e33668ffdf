<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    Friend WithEvents Tmrs As System.Windows.Forms.Timer


    Friend WithEvents picClose As PictureBox
    Friend WithEvents PicLock As PictureBox
    Friend WithEvents TxtPassword As TextBox
    Friend WithEvents LblExit As Label
    Friend WithEvents txtUser As TextBox
    Friend WithEvents btnLogin As WavesControlsLib.gButton
    Friend WithEvents btn_login As Button
End Class
