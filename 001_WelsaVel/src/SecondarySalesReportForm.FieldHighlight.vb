' Text fields on the report form turn dark green with white text while they have focus and go back
' to light cyan with navy text when they lose it. The start date is also checked against the
' financial year when it loses focus. txtDateFrom has its own Leave handler, which restores its
' colours as well.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Logging

Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form

    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportFor.Enter, txtCompany.Enter, _
                                                         txtOther.Enter, txtMrReport.Enter, _
                                                         txtCityReport.Enter, txtPartyReport.Enter, txtRoutReport.Enter, txtAreaRerpot.Enter, txtTotalReport.Enter, _
                                                         txtOrderReport.Enter, txtCashCreditReport.Enter, _
                                                         txtNumberFrom.Enter, txtNumberTo.Enter, _
                                                         txtItemsReport.Enter, txtFormatReport.Enter, _
                                                         txtDateFrom.Enter, txtDateTo.Enter

        ' sender is an Object, so BackColor and ForeColor are set by late binding on whichever
        ' control raised the event.
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        ' The Home key goes to the focused field, so the caret starts at the beginning of its
        ' text.
        SendKeys.Send("{HOME}")

    End Sub
    Private Sub txtReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportFor.Leave, txtCompany.Leave, _
                                                         txtOther.Leave, txtMrReport.Leave, _
                                                         txtCityReport.Leave, txtPartyReport.Leave, txtRoutReport.Leave, txtAreaRerpot.Leave, txtTotalReport.Leave, _
                                                         txtOrderReport.Leave, txtCashCreditReport.Leave, _
                                                         txtNumberFrom.Leave, txtNumberTo.Leave, _
                                                         txtItemsReport.Leave, txtFormatReport.Leave

        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub


    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        ' Any text that IsDate rejects shows a message and focus returns to the field.
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        Else
            ' A date before financialyearfrom keeps its first five characters and gets
            ' financialyearto's year appended. A date after financialyearto gets
            ' financialyearfrom's year instead.
            If Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Then
                txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & DateAndTime.Year(financialyearto)
            ElseIf Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
                txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & DateAndTime.Year(financialyearfrom)
            End If
        End If
        ' The colours are restored even after Focus has been called for an invalid date.
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub
End Class
