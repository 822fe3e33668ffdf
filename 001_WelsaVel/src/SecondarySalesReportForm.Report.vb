' Collects the form's filter text into the report fields and passes the pp mode to Report_BillWise
' while a wait overlay is shown. The Finally block closes the overlay and re-enables the form even
' when parsing or reporting throws. Afterwards the party, city, area, route, MR and company
' filters go back to "All" with their code lists emptied.
Imports System.Net.Mail
Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form

    Public Sub Report(ByVal pp As String)
        Me.Enabled = False
        Try
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Refresh()

        ' Convert.ToDateTime throws on text that is not a date, and then the report is skipped.
        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        ' A number range is built only when From is filled; an empty From gives an empty range
        ' whatever To holds.
        If repNoFrom.ToString.Length > 0 Then
            repNoFromTO = GET_FromToNo(repNoFrom, repNoTo)
        Else
            repNoFromTO = String.Empty
        End If

        repItem = txtItemsReport.Text
        repStatus = txtCashCreditReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text

        Report_BillWise(pp)

        Finally
        pleasewaitform.Close()
        WaitShadow.Close()

        Me.Enabled = True
        End Try
        ' These resets run only when the Try block finishes; on an exception the Finally block
        ' runs and the error propagates, leaving the filters as entered.
        txtPartyReport.Text = "All"
        myPartyCodeList = ""
        txtCityReport.Text = "All"
        myCityCodeList = ""
        txtAreaRerpot.Text = "All"
        myAreaCodeList = ""
        txtRoutReport.Text = "All"
        myRoutCodeList = ""
        txtMrReport.Text = "All"
        myMrId = ""
        txtCompany.Text = "All"
        myOperatorList = ""
        ' Focus goes back to the start date only in "print" mode.
        If pp = "print" Then
            txtDateFrom.Focus()
        End If

    End Sub
End Class
