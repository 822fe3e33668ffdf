' Handles the report buttons of the daily party cash analysis form and produces the chosen report.
' Preview, print, export and email each store an output mode in mePrint and then take one of three
' routes: a series picker when Setting.Series_Sale is "Y", Do_Report directly for the summary
' report, or a new multiselect ledger form otherwise. Do_Report reads mePrint, so the mode must be
' set before it runs. It shows a wait overlay, formats the date range, dispatches on myReportType,
' then restores the form and resets the filters.
Imports System.Data.SqlClient
Imports Microsoft
Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One Leave handler serves all five buttons and restores their normal colours. Because sender
    ''' is typed Object, the colour assignments are resolved at run time by late binding.
    ''' </summary>
    Private Sub btnPreviewReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewReport.Leave, btnExport.Leave, btnEmail.Leave, btnPrintReport.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' The four click handlers are identical except for the mode written to mePrint, here "view".
    ''' </summary>
    Private Sub btnPreviewReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewReport.Click
        mePrint = "view"
        ' On this path the form stays disabled. In this file only Do_Report, including its Catch
        ' path, sets Enabled back to True.
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ' Closing before Show restarts the shadow overlay rather than reusing one that is
            ' already visible.
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "DailyPartyReportForm"
            MultiSeriesForm.meLoadFrom = Me.Name
            ' The picker is given this form and the date box as its return targets.
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else

            ' The summary report skips ledger selection and runs at once.
            If myReportType = "summary" Then
                Do_Report()
            Else

                real = "C6"
                ShadowForm.Close()
                ShadowForm.Show()
                ' The index grows on every click, so each ledger form gets a new entry in
                ' newLedgerForm.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                ' The form is disabled only after the ledger form has been set up and focused.
                Me.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same routing as preview, with the "print" mode.
    ''' </summary>
    Private Sub btnPrintReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
        mePrint = "print"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "DailyPartyReportForm"
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else

            If myReportType = "summary" Then
                Do_Report()
            Else

                real = "C6"
                ShadowForm.Close()
                ShadowForm.Show()
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same routing as preview, with the "excel" mode.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        mePrint = "excel"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "DailyPartyReportForm"
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else

            If myReportType = "summary" Then
                Do_Report()
            Else

                real = "C6"
                ShadowForm.Close()
                ShadowForm.Show()
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same routing as preview, with the "email" mode.
    ''' </summary>
    Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        mePrint = "email"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "DailyPartyReportForm"
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else

            If myReportType = "summary" Then
                Do_Report()
            Else

                real = "C6"
                ShadowForm.Close()
                ShadowForm.Show()
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The main form is enabled before Activate and Focus, because a disabled form cannot take
    ''' focus.
    ''' </summary>
    Private Sub btnCancelReort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelReort.Click
        Me.Close()

        ReportShadowForm.Close()
        loadframe()

        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' This method is Public. Its output depends on mePrint, myReportType and the filter fields, so
    ''' these must be set before it is called.
    ''' </summary>
    Public Sub Do_Report()
        Me.Enabled = False
        ' The Refresh calls repaint now, so the disabled state and the wait message appear before
        ' the report work blocks the UI thread.
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Me.Refresh()
        ' Convert.ToDateTime parses with the current culture and throws on text it cannot read.
        Try
            repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
            repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
        Catch
            ' The Catch removes the wait overlay and re-enables the form, then rethrows, so the
            ' caller still sees the parse error.
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            Throw
        End Try

        ' "ALL" clears the area filter. Any other text leaves repArea as it already was.
        If txtArea.Text = "ALL" Then repArea = ""
        If txtRout.Text = "ALL" Then repRout = ""

        ' If myReportType matches none of these names, no report is produced, but the cleanup
        ' below still runs.
        If myReportType = "statement" Then
            Report_Statement(mePrint)
        ElseIf myReportType = "statement2" Then
            Report_Statement2(mePrint)
        ElseIf myReportType = "summary" Then
            Report_Summary(mePrint)
        ElseIf myReportType = "groupwise" Then
            Report_GroupSummary(mePrint)
        ElseIf myReportType = "productwise" Then
            Report_ProductSummary(mePrint)
        ElseIf myReportType = "productwisestatement" Then
            Report_ProductStatement(mePrint)
        End If


        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        ' The filters are reset to "ALL" and the code lists are cleared, so the next report starts
        ' unfiltered unless new choices are made.
        txtMr.Text = "ALL"
        myMrCodeList = ""
        mySeries = ""
        myAreaCodeList = ""
        txtArea.Text = "ALL"
        myRoutCodeList = ""
        txtRout.Text = "ALL"

    End Sub

End Class
