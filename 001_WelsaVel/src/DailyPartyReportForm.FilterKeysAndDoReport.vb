' Drives keyboard navigation through the daily party report's filter boxes and dispatches the
' report output buttons. Pressing Enter on the salesman, area or route box either moves focus
' onward or, when the box reads SELECTED, opens a multiselect list form on a shadow form, tagged
' with this form's name; pressing Up moves back one box. Preview, print, export and email each
' record an output mode in mePrint and then go to the series picker, straight to Do_Report for
' summaries, or to a ledger multiselect form. Do_Report checks the dates, shows a wait window,
' fills the shared rep* filter values, runs the routine for myReportType and then resets the
' filters to ALL.
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    Private Sub txtMr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMr.KeyDown
        Dim aKey As Integer = e.KeyCode
        ' The pressed key and the option list ALL,SELECTED go to ChangeTextForAll before the Enter
        ' check, so the Text tested below is whatever that call leaves in the box.
        ChangeTextForAll(Me, aKey, txtMr, "ALL,SELECTED")
        If aKey = Keys.Enter Then
            If txtMr.Text = "SELECTED" Then
                ' The shadow form is closed and shown again before aligning, and meLoadAs and
                ' meLoadFrom are set before ShadoAlign receives the list form.
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
            Else
                txtArea.Focus()
            End If
        End If
        ' Up goes back to the item box, so the boxes run item, salesman, area, route in both
        ' directions.
        If e.KeyCode = Keys.Up Then
            txtItem.Focus()
        End If
    End Sub
    Private Sub txtArea_KeyDown(sender As Object, e As KeyEventArgs) Handles txtArea.KeyDown
        Dim aKey As Integer = e.KeyCode
        ChangeTextForAll(Me, aKey, txtArea, "ALL,SELECTED")
        If aKey = Keys.Enter Then
            If txtArea.Text = "SELECTED" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                ' Disabling this form keeps keystrokes off the filter boxes while the area list
                ' has focus; nothing in this handler enables it again.
                Me.Enabled = False
            Else
                txtRout.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtMr.Focus()
    End Sub
    Private Sub txtRout_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRout.KeyDown
        Dim aKey As Integer = e.KeyCode
        ChangeTextForAll(Me, aKey, txtRout, "ALL,SELECTED")
        If aKey = Keys.Enter Then
            If txtRout.Text = "SELECTED" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtOperator.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtArea.Focus()
    End Sub
    Private Sub txtOperator_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOperator.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The cash amount box is a stop on the path only when it is visible; otherwise Enter
            ' jumps straight to the preview button.
            If txtCashAmount.Visible = True Then
                txtCashAmount.Focus()
            Else
                btnPreviewReport.Focus()
            End If
        End If
    End Sub
    Private Sub txtCashAmount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCashAmount.KeyDown
        If e.KeyCode = Keys.Enter Then btnPreviewReport.Focus()
    End Sub

    ''' <summary>
    ''' Enter and Leave swap the same two colours on all five buttons, so the focused one shows
    ''' white on blue; sender is used late-bound, which needs Option Strict Off.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnExport.Enter, btnPrintReport.Enter, btnEmail.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnExport.Leave, btnPrintReport.Leave, btnEmail.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Sets the output mode, then takes the first path that applies. With series sales on, the
    ''' series picker opens with this form as meCallTo and date-from as meFocusTo, and the handler
    ''' stops. A summary report runs at once. Any other type first opens a ledger multiselect list.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        mePrint = "view"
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
            Exit Sub
        End If
        If myReportType = "summary" Then
            Do_Report()
            Exit Sub
        End If
        real = "C6"
        ShadowForm.Close()
        ShadowForm.Show()
        ' ledIndex is increased before use, so each click stores its new ledger form in the next
        ' slot of newLedgerForm rather than overwriting the previous one.
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = "multiselect"
        newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        ' The ledger list is loaded with the trimmed code held in real, after it has been aligned
        ' on the shadow form.
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Same three paths as preview; only mePrint differs, and Do_Report passes it to the report
    ''' routine and checks it before enabling the form again.
    ''' </summary>
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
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
            Exit Sub
        End If
        If myReportType = "summary" Then
            Do_Report()
            Exit Sub
        End If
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
    End Sub

    ''' <summary>
    ''' Same paths with mePrint set to excel, which is neither view nor email, so Do_Report enables
    ''' the form again in the branches that do so.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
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
            Exit Sub
        End If
        If myReportType = "summary" Then
            Do_Report()
            Exit Sub
        End If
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
    End Sub

    ''' <summary>
    ''' With mePrint set to email, Do_Report leaves this form disabled after the report routine
    ''' returns.
    ''' </summary>
    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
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
            Exit Sub
        End If
        If myReportType = "summary" Then
            Do_Report()
            Exit Sub
        End If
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
    End Sub

    ''' <summary>
    ''' Closes this form and the report shadow and calls loadframe. It then hands control back to
    ''' the main form by enabling it, activating it and focusing its first button.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Runs the report chosen by myReportType with mePrint as the output mode, taking the date
    ''' boxes and the area and route filters as input.
    ''' </summary>
    Sub Do_Report()
        Dim dFrom As DateTime, dTo As DateTime
        ' Both dates must parse; if either fails, focus returns to date-from and nothing is
        ' disabled or shown, so the user can correct the dates and retry.
        If Not DateTime.TryParse(txtDateFrom.Text, dFrom) OrElse Not DateTime.TryParse(txtDateTo.Text, dTo) Then
            txtDateFrom.Focus()
            Exit Sub
        End If
        ' Each Refresh repaints before the report work blocks the UI thread, so the disabled form
        ' and the wait message actually appear on screen.
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Me.Refresh()

        ' Report dates are passed on as day-month-year text however they were typed, so any input
        ' TryParse accepts ends up in that one layout.
        repDateFrom = Format(dFrom, "dd-MM-yyyy")
        repDateTo = Format(dTo, "dd-MM-yyyy")
        ' ALL clears the area filter; otherwise repArea keeps the value already set for it, and
        ' the same holds for repRout below.
        If txtArea.Text = "ALL" Then
            repArea = ""
        End If
        If txtRout.Text = "ALL" Then
            repRout = ""
        End If

        ' Each branch closes the wait window once its report routine returns. The form is enabled
        ' again unless a preview or mailer is open; those enable it when they close.
        If myReportType = "statement" Then
            Report_Statement(mePrint)
            pleasewaitform.Close()
            WaitShadow.Close()
            ' The view and email modes leave the form disabled, while the print and excel modes
            ' enable it again here.
            If mePrint <> "view" AndAlso mePrint <> "email" Then Me.Enabled = True
        ElseIf myReportType = "statement2" Then
            Report_Statement2(mePrint)
            pleasewaitform.Close()
            WaitShadow.Close()
            If mePrint <> "view" AndAlso mePrint <> "email" Then Me.Enabled = True
        ElseIf myReportType = "summary" Then
            Report_Summary(mePrint)
            pleasewaitform.Close()
            WaitShadow.Close()
            If mePrint <> "view" AndAlso mePrint <> "email" Then Me.Enabled = True
        ElseIf myReportType = "groupwise" Then
            Report_GroupSummary(mePrint)
            pleasewaitform.Close()
            WaitShadow.Close()
            If mePrint <> "view" AndAlso mePrint <> "email" Then Me.Enabled = True
        ElseIf myReportType = "productwise" Then
            Report_ProductSummary(mePrint)
        ElseIf myReportType = "productwisestatement" Then
            Report_ProductStatement(mePrint)
            pleasewaitform.Close()
            WaitShadow.Close()
            If mePrint <> "view" AndAlso mePrint <> "email" Then Me.Enabled = True
        End If

        ' Runs after every branch, and also when myReportType matches none of them. The next
        ' report therefore starts with salesman, area and route back at ALL, and with the selected
        ' code lists and series cleared.
        txtMr.Text = "ALL"
        myMrCodeList = ""
        mySeries = ""
        myAreaCodeList = ""
        txtArea.Text = "ALL"
        myRoutCodeList = ""
        txtRout.Text = "ALL"
    End Sub
End Class
