' Declares the period-selection panel's controls and records when the start-date box passes
' validation.
Imports WavesFacades
Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form

    Public WithEvents panelSelectperiod As Panel
    Public WithEvents btnCancel As WavesButton
    Public WithEvents btnAccept As WavesButton
    Public WithEvents Label24 As Label
    Public WithEvents Label23 As Label
    Public WithEvents Label18 As Label

    Private Sub txtDateFrom_Validated1(sender As Object, e As EventArgs) Handles txtDateFrom.Validated
        ' Validated fires only when Validating was not cancelled, so this flag is set only after
        ' the start date has passed validation.
        dateValidated = True
    End Sub

End Class
