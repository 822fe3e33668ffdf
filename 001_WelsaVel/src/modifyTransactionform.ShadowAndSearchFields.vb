' Part of a Windows Forms form that declares one panel and three labels as public WithEvents
' fields, so handlers can attach to their events.
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
End Class
