' Handles keyboard navigation, highlighting and checks for the report-filter text boxes of
' LBTReturnForm. A box turns dark green with white text when entered and goes back to the form
' color with navy text when left. The two date boxes are validated on leaving and brought into the
' financial year. Enter moves through a fixed chain (date from, date to, report for, type, TIN,
' ledger, voucher, series, party) and Up steps back one box. Escape and PageDown act the same from
' every box, and the option boxes pass their allowed values to ChangeTextForAll.
Partial Public Class LBTReturnForm
    Inherits System.Windows.Forms.Form


    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtType.Enter, txtTinNo.Enter, txtPartyReport.Enter, txtMrReport.Enter, txtCityReport.Enter, _
       txtRoutReport.Enter, txtAreaRerpot.Enter, txtVoucher.Enter, txtReportFor.Enter, txtSeries.Enter, txtLedger.Enter, txtDateTo.Enter, txtDateFrom.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        ' Sending HOME puts the caret at the start of the box's text each time the box is entered.
        SendKeys.Send("{HOME}")
    End Sub

    ''' <summary>
    ''' The two date boxes are not in this list, because their own Leave handlers below validate
    ''' first and then restore the same colors.
    ''' </summary>
    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtType.Leave, txtTinNo.Leave, txtPartyReport.Leave, txtMrReport.Leave, txtCityReport.Leave, _
       txtRoutReport.Leave, txtAreaRerpot.Leave, txtVoucher.Leave, txtReportFor.Leave, txtSeries.Leave, txtLedger.Leave

        sender.backColor = Me.BackColor
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' An invalid date shows a message and takes focus back. A date outside the financial year
    ''' keeps its day and month and takes its year from the opposite end of the year. A date still
    ''' outside (two or more years out) is refused.
    ''' </summary>
    Private Sub txtDateFrom_Leave(sender As System.Object, e As System.EventArgs) Handles txtDateFrom.Leave
        ' The IsDate check comes first, so Convert.ToDateTime is reached only with text that
        ' parses as a date.
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            ' The text box itself is passed rather than its text.
            SwapDateIntoFinancialYear(txtDateFrom)
        End If
        ' Colors are restored in every branch, including after an invalid date sends focus back.
        sender.backColor = Me.BackColor
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Works the same way as txtDateFrom_Leave, but for the end date of the report.
    ''' </summary>
    Private Sub txtDateTo_Leave(sender As System.Object, e As System.EventArgs) Handles txtDateTo.Leave
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateTo)
        End If

        sender.backColor = Me.BackColor
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Shared by every filter box. Boxes that also have their own KeyDown handler below run both
    ''' handlers for the same key.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtType.KeyDown, txtTinNo.KeyDown, txtPartyReport.KeyDown, txtMrReport.KeyDown, txtCityReport.KeyDown, _
       txtRoutReport.KeyDown, txtAreaRerpot.KeyDown, txtVoucher.KeyDown, txtReportFor.KeyDown, txtSeries.KeyDown, txtLedger.KeyDown, txtDateTo.KeyDown, txtDateFrom.KeyDown
        ' Escape closes this form and its shadow form, then re-enables VatAndSTListForm and puts
        ' focus on its grid.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm1.Close()
            VatAndSTListForm.Enabled = True
            VatAndSTListForm.DGV.Focus()
        End If
        If e.KeyCode = Keys.PageDown Then
            ' PageDown from any box runs the preview as if btnPreviewReport had been clicked, with
            ' the button as sender.
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
        End If
    End Sub

    Private Sub txtDateFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtReportFor.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtDateFrom.Focus()
    End Sub

    ''' <summary>
    ''' Handles txtReportFor despite its name. Keycode 13 is Keys.Enter.
    ''' </summary>
    Private Sub txtNumberFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtReportFor.KeyDown
        Dim keycode As Integer = e.KeyCode
        ChangeTextForAll(Me, keycode, txtReportFor, "PURCHASE,SALE,SUMMARY")
        If keycode = 13 Then
            txtType.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtDateTo.Focus()
    End Sub

    Private Sub txtType_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtType.KeyDown
        Dim keycode As Integer = e.KeyCode
        ChangeTextForAll(Me, keycode, txtType, "LOCAL,CENTRAL,BOTH")
        If keycode = 13 Then
            txtTinNo.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtReportFor.Focus()
    End Sub


    Private Sub txtTinNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTinNo.KeyDown
        Dim keycode As Integer = e.KeyCode
        ChangeTextForAll(Me, keycode, txtTinNo, "BOTH,WITH TIN ONLY,WITHOUT TIN ONLY")
        If keycode = 13 Then
            txtLedger.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtType.Focus()
    End Sub

    Private Sub txtLedger_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLedger.KeyDown
        Dim keycode As Integer = e.KeyCode
        ChangeTextForAll(Me, keycode, txtLedger, "ALL,SELECTED")
        If keycode = 13 Then
            ' SELECTED opens SalePurchaseLedgerListForm for multi-selection, and focus goes to its
            ' grid instead of moving on to txtVoucher.
            If txtLedger.Text = "SELECTED" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                ' meLoadFrom, meLoadAs and meLoadFor are set before ShadoAlign is called with the
                ' list form.
                SalePurchaseLedgerListForm.meLoadFrom = Me.Name
                SalePurchaseLedgerListForm.meLoadAs = "multiselect"
                ' meLoadFor joins the report kind with txtType, giving, for example, "saleLOCAL"
                ' for a sale report with Type LOCAL.
                If myType = "sale" Then
                    SalePurchaseLedgerListForm.meLoadFor = "sale" & txtType.Text
                Else
                    SalePurchaseLedgerListForm.meLoadFor = "purchase" & txtType.Text
                End If
                ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
                SalePurchaseLedgerListForm.DGV.Focus()
            Else
                ' With ALL, focus moves straight on to the voucher box.
                txtVoucher.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtTinNo.Focus()
    End Sub

    Private Sub txtVoucher_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtVoucher.KeyDown
        Dim keycode As Integer = e.KeyCode
        ChangeTextForAll(Me, keycode, txtVoucher, "BOTH,INVENTORY,ACCOUNTING")
        If keycode = 13 Then
            txtSeries.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtLedger.Focus()
    End Sub

    Private Sub txtSeries_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSeries.KeyDown
        Dim keycode As Integer = e.KeyCode
        ChangeTextForAll(Me, keycode, txtSeries, "ALL,SELECTED")
        If keycode = 13 Then
            If txtSeries.Text = "SELECTED" Then
                ' Only when Setting.Series_Sale is "Y". Otherwise SELECTED falls through to
                ' txtPartyReport just like ALL.
                If Setting.Series_Sale = "Y" Then
                    ' This form is disabled while MultiSeriesForm is open, and that form is given
                    ' this form and txtPartyReport as meCallTo and meFocusTo.
                    Me.Enabled = False
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    MultiSeriesForm.meLoadAs = Me.Name
                    MultiSeriesForm.meLoadFrom = Me.Name
                    MultiSeriesForm.meCallTo = Me
                    MultiSeriesForm.meFocusTo = txtPartyReport
                    ShadowForm3.ShadoAlign(MultiSeriesForm)
                    MultiSeriesForm.DGV.Focus()
                    ' Exit Sub skips the move to txtPartyReport below, so focus stays on the
                    ' series grid.
                    Exit Sub
                End If
            End If
            txtPartyReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtVoucher.Focus()
    End Sub

End Class
