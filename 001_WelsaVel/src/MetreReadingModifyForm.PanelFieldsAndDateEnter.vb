' Holds the metre-reading form's panels, buttons and labels as public fields and highlights the
' date-from box when it takes focus. The Enter handler recolours that box to white text on blue.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are declared WithEvents so any Sub in the class can attach to their events with a
    ''' Handles clause, and being Public, other code can reach and change them directly.
    ''' </summary>
    Public WithEvents panelSelectperiod As System.Windows.Forms.Panel
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnAccept As System.Windows.Forms.Button
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents panelPrn As System.Windows.Forms.Panel
    Public WithEvents panelWait As System.Windows.Forms.Panel
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents panelDate As System.Windows.Forms.Panel
    Public WithEvents panelName As System.Windows.Forms.Panel
    Public WithEvents panelStatus As System.Windows.Forms.Panel
    Public WithEvents panelAmount As System.Windows.Forms.Panel
    Public WithEvents panelCity As System.Windows.Forms.Panel
    Public WithEvents lblHeading As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents panelMR As System.Windows.Forms.Panel

    ''' <summary>
    ''' Because sender is typed Object, both colour assignments below are bound at run time against
    ''' whatever control raised Enter.
    ''' </summary>
    Private Sub txtDateFrom_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
End Class
