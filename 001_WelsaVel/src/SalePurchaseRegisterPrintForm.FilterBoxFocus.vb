' Gives the report's filter text boxes a shared focus highlight: entering one paints it dark green
' on white and moves the caret to the start, and leaving restores light cyan with navy text. The
' date-from box has its own leave handler. It first checks the entry and either refuses it or
' moves it into the financial year, then restores the same colours.
Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Colours are set on sender through late binding, so every control listed here must expose
    ''' BackColor and ForeColor.
    ''' </summary>
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtLedger.Enter, txtMrReport.Enter, txtCityReport.Enter, txtVoucher.Enter, txtStatus.Enter, txtType.Enter, txtDateFrom.Enter, txtDateTo.Enter, txtNumberFrom.Enter, txtNumberTo.Enter, txtTinNo.Enter, txtSeries.Enter, txtAreaRerpot.Enter, txtPartyReport.Enter, txtRoutReport.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        ' The queued Home keystroke reaches the newly focused box, so typing starts at the left of
        ' the text.
        SendKeys.Send("{HOME}")
    End Sub
    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtLedger.Leave, txtMrReport.Leave, txtCityReport.Leave, txtVoucher.Leave, txtStatus.Leave, txtType.Leave, txtNumberFrom.Leave, txtNumberTo.Leave, txtTinNo.Leave, txtSeries.Leave, txtAreaRerpot.Leave, txtPartyReport.Leave, txtRoutReport.Leave
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave
        ' An unparseable entry is refused with a message, and focus goes back to the box.
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            ' Keeps the day and month and swaps in the other year: with a 01-04-2023–31-03-2024
            ' year, "15-02-2023" becomes "15-02-2024" and "10-05-2024" becomes "10-05-2023". A date
            ' still outside (two or more years out) is refused.
            SwapDateIntoFinancialYear(txtDateFrom)
        End If
        ' This runs on every branch, including the refused-date one, so the box always ends in the
        ' resting colours.
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy

    End Sub
End Class
