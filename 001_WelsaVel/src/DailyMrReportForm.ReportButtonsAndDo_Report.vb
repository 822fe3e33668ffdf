' Handles the report form's buttons and builds the chosen report. Preview and print record the
' output mode. Then, depending on settings and report type, they open a series picker, run
' Do_Report at once, or open a salesman multi-select picker. Do_Report shows a wait screen, copies
' the date, operator, area and route filters into shared fields and calls the routine for
' myReportType. It then resets every filter to ALL.
Imports System.Data.SqlClient
Imports CaldaTro.DataAccess
Imports OfficeOpenXml.Style
Imports OfficeOpenXml.Table

Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form

    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs)
        ' sender is used late-bound, so this needs Option Strict off and a sender that has
        ' BackColor and ForeColor.
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnReort_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            ' Escape behaves like the cancel button, which is passed in as the sender.
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs)
        ' mePrint is only read later, when Do_Report hands it to the report routine, so it must be
        ' set before any picker opens.
        mePrint = "view"
        If Setting.Series_Sale = "Y" Then
            ' The form stays disabled while the series picker is shown, and the picker is handed
            ' this form and txtDateFrom.
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        ElseIf myReportType = "summary" Then
            Do_Report()
        Else
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalesManForm.meLoadAs = "multiselect"
            SalesManForm.meLoadFrom = "DailyMrReportForm"
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.DGV.Focus()
        End If

    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs)
        ' Identical flow to preview, differing only in the mode passed on.
        mePrint = "print"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        ElseIf myReportType = "summary" Then
            Do_Report()
        Else
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalesManForm.meLoadAs = "multiselect"
            SalesManForm.meLoadFrom = "DailyMrReportForm"
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.DGV.Focus()
        End If

    End Sub
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs)
        Me.Close()
        ReportShadowForm.Close()
        Module1.loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    Public Sub Do_Report()
        ' Disabling and repainting before the wait screen shows keeps input blocked while the
        ' report builds.
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()

        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Me.Refresh()
        ' The time part is dropped by taking the date part only, leaving whole days for
        ' the range.
        repDateFrom = Convert.ToDateTime(txtDateFrom.Text).Date
        repDateTo = Convert.ToDateTime(txtDateTo.Text).Date
        ' Any casing of "All" maps to user id 0; any other text is looked up by name.
        If Not String.Equals(txtOperator.Text, "All", StringComparison.OrdinalIgnoreCase) Then
            myUserId = GetUserId_NameWise(txtOperator.Text)
        Else
            myUserId = 0
        End If
        ' Unlike the operator check, this comparison is case-sensitive; any other text leaves
        ' repArea at its current value.
        If txtArea.Text = "ALL" Then
            repArea = ""
        End If
        If txtRout.Text = "ALL" Then
            repRout = ""
        End If
        ' An unrecognised type builds nothing, but the cleanup below still runs.
        If myReportType = "statement" Then
            Report_Statement(mePrint)
        ElseIf myReportType = "summary" Then
            Report_Summary(mePrint)
        ElseIf myReportType = "groupwise" Then
            Report_GroupSummary(mePrint)
        ElseIf myReportType = "productwise" Then
            Report_ProductSummary(mePrint)
        End If
        ' The reset means each report starts from ALL filters and empty selection lists.
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        myMrId = ""
        mySeries = ""
        myAreaCodeList = ""
        txtArea.Text = "ALL"
        myRoutCodeList = ""
        txtRout.Text = "ALL"
        txtGroup.Text = "ALL"
        myGroupCodeList = ""
        txtOperator.Text = "ALL"
        myOperatorList = ""

    End Sub
End Class
