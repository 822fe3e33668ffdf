' Produces the supplier report and handles the form's print and cancel buttons. The print button
' picks one of three paths. If Setting.Series_Purc is "Y" it opens a series picker. If the report
' type is "summary" it runs the report straight away. Otherwise it opens a multiselect ledger
' form. Do_Report checks the dates, shows a wait form, hands mePrint to the routine for
' myReportType, then resets the MR, series, area and route filters to ALL.
Partial Public Class DailySupplierReportForm
    Inherits System.Windows.Forms.Form

    Private Sub btnPrintReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
        mePrint = "print"
        If Setting.Series_Purc = "Y" Then
            Me.Enabled = False
            My.Forms.ShadowForm3.Close()
            My.Forms.ShadowForm3.Show()
            ' MultiSeriesForm receives this form through meCallTo and txtDateFrom through
            ' meFocusTo.
            My.Forms.MultiSeriesForm.meLoadAs = "DailySupplierReportForm"
            My.Forms.MultiSeriesForm.meLoadFrom = Me.Name
            My.Forms.MultiSeriesForm.meCallTo = Me
            My.Forms.MultiSeriesForm.meFocusTo = txtDateFrom
            My.Forms.ShadowForm3.ShadoAlign(My.Forms.MultiSeriesForm)
            My.Forms.MultiSeriesForm.DGV.Focus()
        ElseIf myReportType = "summary" Then
            Do_Report()
        Else
            real = "D31"
            My.Forms.ShadowForm.Close()
            My.Forms.ShadowForm.Show()
            ' ledIndex is incremented before use, so each multiselect ledgerform goes into a fresh
            ' slot of newLedgerForm.
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "multiselect"
            newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
            My.Forms.ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
            Me.Enabled = False
        End If
    End Sub

    Private Sub btnCancelReort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelReort.Click
        Me.Close()
        My.Forms.ReportShadowForm.Close()
        loadframe()
        My.Forms.mainform.Enabled = True
        My.Forms.mainform.Activate()
        My.Forms.mainform.Buttons.Button0.Focus()
    End Sub

    Sub Do_Report()
        Dim dFrom As DateTime, dTo As DateTime
        ' If either date fails to parse, no report runs; the form is re-enabled and focus returns
        ' to txtDateFrom.
        If Not DateTime.TryParse(txtDateFrom.Text, dFrom) OrElse Not DateTime.TryParse(txtDateTo.Text, dTo) Then
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End If
        Me.Enabled = False
        Me.Refresh()
        My.Forms.WaitShadow.Show()
        My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        My.Forms.WaitShadow.Refresh()
        My.Forms.pleasewaitform.lblMsg1.Text = "Generating Report"
        My.Forms.pleasewaitform.Refresh()
        Me.Refresh()

        ' Report routines read the range as day-month-year text with two-digit day and month.
        repDateFrom = Format(dFrom, "dd-MM-yyyy")
        repDateTo = Format(dTo, "dd-MM-yyyy")

        ' "ALL" clears the filter to an empty string; any other text leaves repArea as previously
        ' set.
        If txtArea.Text = "ALL" Then repArea = ""
        If txtRout.Text = "ALL" Then repRout = ""

        ' An unmatched myReportType runs no report but still closes the wait forms and resets the
        ' filters.
        If myReportType = "statement" Then
            Report_Statement(mePrint)
        ElseIf myReportType = "summary" Then
            Report_Summary(mePrint)
        ElseIf myReportType = "groupwise" Then
            Report_GroupSummary(mePrint)
        ElseIf myReportType = "productwise" Then
            Report_ProductSummary(mePrint)
        End If

        My.Forms.pleasewaitform.Close()
        My.Forms.WaitShadow.Close()
        ' An open preview keeps this form disabled and re-enables it when it closes.
        If mePrint <> "view" Then Me.Enabled = True

        ' Filters return to ALL after every run, so the next report starts unfiltered.
        txtMr.Text = "ALL"
        myMrCodeList = ""

        mySeries = ""

        myAreaCodeList = ""
        txtArea.Text = "ALL"

        myRoutCodeList = ""
        txtRout.Text = "ALL"
    End Sub
End Class
