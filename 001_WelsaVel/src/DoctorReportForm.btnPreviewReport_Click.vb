' Four buttons start the report and a fifth closes it. StartReport disables the form and opens a
' picker over a shadow form. With series sales on, that picker is the series list. Otherwise it is
' the doctor list, or a multi-select patient list read from mdis, grouped by gene1 and carrying
' gene2 and gene3. mySeries is cleared only on the path without series.
Partial Public Class DoctorReportForm

    ''' <summary>
    ''' Preview, print, export and e-mail run the same way and differ only in mePrint, which
    ''' Do_Report reads once the pickers are done: the series first (series sales on), then the
    ''' doctors or patients, as MultiSeriesForm goes on from the series.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        mePrint = "view"
        StartReport()
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        mePrint = "print"
        StartReport()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        mePrint = "excel"
        StartReport()
    End Sub

    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        mePrint = "email"
        StartReport()
    End Sub

    ''' <summary>
    ''' Cancel closes this form and its shadow form, then makes mainform usable and active again.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
    End Sub

    Private Sub StartReport()
        Me.Enabled = False
        ' With series sales on, the series picker opens over ShadowForm3 and this method stops
        ' there. The picker is given this form and txtDateFrom so it can carry on and return
        ' focus.
        If Setting.Series_Sale = "Y" Then
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "DoctorReportForm"
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
            Exit Sub
        End If
        ' An empty series makes Report_Summary add no series filter to its query.
        mySeries = ""
        ' IndexShadow moves first so that it names the fresh slot in newShadowForm that this
        ' picker's shadow takes.
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        If myReportFor = "doctor" Then
            DoctorListForm.meCallFrom = Me.Name
            DoctorListForm.loadFor = "selectgroup"
            newShadowForm(IndexShadow).ShadoAlign(DoctorListForm)
            DoctorListForm.load_DoctorList()
        Else
            ' sltIndex moves first for the same reason, so each patient list gets its own slot in
            ' newSelectionListForm.
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "gene1"
            newSelectionListForm(sltIndex).myExtraFieldName = "gene2,gene3"
            newSelectionListForm(sltIndex).myTableName = "mdis"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT PATIENTS"
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
        End If
    End Sub
End Class
