' Recolours filter text boxes white on dark green when they gain focus and navy on light cyan when
' they lose it, using one shared Enter handler and one shared Leave handler wired through Handles
' lists.
Partial Public Class DailyDiscountStatementForm
    Inherits Form

    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtReportFor.Enter, txtPartyReport.Enter, txtMrReport.Enter, txtCityReport.Enter, txtAreaRerpot.Enter, txtTotalReport.Enter, txtFormatReport.Enter, txtItemsReport.Enter, txtNumberFrom.Enter, txtNumberTo.Enter, txtOther.Enter, txtOrderReport.Enter, txtRoutReport.Enter, txtDateTo.Enter, txtDateFrom.Enter
        ' Late binding on Object sets these properties, so this compiles only with Option Strict
        ' Off.
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        ' Sends a Home keystroke so the caret starts at the beginning of the text.
        SendKeys.Send("{HOME}")

    End Sub

    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtReportFor.Leave, txtPartyReport.Leave, txtMrReport.Leave, txtCityReport.Leave, txtAreaRerpot.Leave, txtTotalReport.Leave, txtFormatReport.Leave, txtItemsReport.Leave, txtNumberFrom.Leave, txtNumberTo.Leave, txtOther.Leave, txtOrderReport.Leave, txtRoutReport.Leave
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy

    End Sub

End Class
