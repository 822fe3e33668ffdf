' Drives keyboard entry on a report-parameter form. Each field takes a value; Enter moves focus to
' the next field and Up to the previous one, in a fixed chain from the date range through the
' number range, report type, format and filters to the preview button. Fields with fixed options
' pass the key and a comma-separated option list to setupmodule.ChangeTextForAll. When a filter
' field reads "Selected", Enter opens a multiselect picker inside a shadow form and disables this
' form instead of moving on. Preview and Print set the shared print field, may first divert to a
' series or ledger picker, and otherwise call Report with that mode.
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    ' Report params

    Private Sub txtReport_Enter(sender As Object, e As System.EventArgs) _
        Handles txtMrReport.Enter, txtPartyReport.Enter, txtRoutReport.Enter,
            txtAreaRerpot.Enter, txtCityReport.Enter, txtTotalReport.Enter, txtOrderReport.Enter,
                txtCashCreditReport.Enter, txtNumberTo.Enter, txtNumberFrom.Enter, txtItemsReport.Enter, txtFormatReport.Enter,
            txtDateTo.Enter, txtDateFrom.Enter, txtReportFor.Enter, txtOther.Enter, txtOperator.Enter
        ' Highlights whichever parameter field gains focus and sends the Home key so the caret
        ' starts at the beginning of the text. Colours are set through late binding on sender,
        ' which works because every listed source is a text box.
        sender.backColor = Color.DarkGreen : sender.forecolor = Color.White
        SendKeys.Send("{HOME}")
    End Sub

    ''' <summary>
    ''' Restores the normal colours. The date-to field has its own Leave handler below, which
    ''' validates first and then restores the same colours.
    ''' </summary>
    Private Sub txtReport_Leave(sender As Object, e As System.EventArgs) _
        Handles txtMrReport.Leave, txtPartyReport.Leave, txtRoutReport.Leave, txtAreaRerpot.Leave, txtCityReport.Leave, txtTotalReport.Leave, txtOrderReport.Leave,
                txtCashCreditReport.Leave, txtNumberTo.Leave, txtNumberFrom.Leave, txtItemsReport.Leave, txtFormatReport.Leave, txtReportFor.Leave, txtOther.Leave, txtOperator.Leave

        sender.backColor = Color.LightCyan : sender.forecolor = Color.Navy
    End Sub

    Private Sub txtDateFrom_Leave(sender As Object, e As System.EventArgs) Handles txtDateFrom.Leave
        ' Non-date text shows a message and pulls focus back to the field; the colour reset at the
        ' end still runs.
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Then
            ' A date before the financial year start keeps its first five characters, the day and
            ' month in text such as 15/03/2023, and takes the year of the financial year end: with
            ' a year of 01/04/2023 to 31/03/2024 it becomes 15/03/2024.
            txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & DateAndTime.Year(financialyearto)
        ElseIf Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            ' A date after the financial year end takes the start year instead, so 10/05/2024 in
            ' that same year becomes 10/05/2023.
            txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & DateAndTime.Year(financialyearfrom)
        End If
        sender.backColor = Color.LightCyan : sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Applies the same validation and year correction as the start date, to the end of the range.
    ''' </summary>
    Private Sub txtDateTo_Leave(sender As Object, e As System.EventArgs) Handles txtDateTo.Leave
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Then
            txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & DateAndTime.Year(financialyearto)
        ElseIf Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & DateAndTime.Year(financialyearfrom)
        End If
        sender.backColor = Color.LightCyan : sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Runs for the listed fields in addition to each field's own KeyDown handler, so Escape and
    ''' PageDown work from any of them.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) _
        Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtNumberFrom.KeyDown, txtNumberTo.KeyDown, txtReportFor.KeyDown,
                    txtOther.KeyDown, txtFormatReport.KeyDown, txtCashCreditReport.KeyDown, txtItemsReport.KeyDown, txtOrderReport.KeyDown,
            txtTotalReport.KeyDown, txtPartyReport.KeyDown, txtCityReport.KeyDown, txtAreaRerpot.KeyDown, txtRoutReport.KeyDown, txtMrReport.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes this form and its shadow form, then re-enables the main form, calls
            ' loadframe and returns focus to its first button; the main form has to be enabled
            ' before it can be activated and take focus.
            Me.Close() : ReportShadowForm.Close() : mainform.Enabled = True
            loadframe() : mainform.Activate() : mainform.Buttons.Button0.Focus()
        End If
        ' PageDown calls the preview handler directly, exactly as a click would, including any
        ' picker diversion.
        If e.KeyCode = Keys.PageDown Then btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
    End Sub

    Private Sub txtDateFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        ' The Enter chain starts here; Up on each later field steps back one place in the same
        ' chain.
        If e.KeyCode = Keys.Enter Then txtDateTo.Focus()
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtNumberFrom.Focus()
        If e.KeyCode = Keys.Up Then txtDateFrom.Focus()
    End Sub

    Private Sub txtNumberFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' With no start number, the end-number field is skipped and Enter goes to the
            ' report-for field; Up from there still returns to the end number.
            If txtNumberFrom.Text.ToString.Length > 0 Then
                txtNumberTo.Focus()
            Else
                txtReportFor.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtDateTo.Focus()
    End Sub

    Private Sub txtNumberTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumberTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtReportFor.Focus()
        If e.KeyCode = Keys.Up Then txtNumberFrom.Focus()
    End Sub

    Private Sub txtReportFor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtReportFor.KeyDown
        ' keyascii holds the key code, not a character code, so it compares directly against Keys
        ' values.
        Dim keyascii As Integer = e.KeyCode
        ' myReportFor picks the option list: "sale" gets the sale choices, and any other value
        ' gets the purchase choices.
        If myReportFor = "sale" Then
            setupmodule.ChangeTextForAll(Me, keyascii, txtReportFor, "SALE - S/R - S/W,SALE - S/R,SALE,SALE RETURN,S/R SCRAPE WASTE,REPLACEMENT,ALL")
        Else
            setupmodule.ChangeTextForAll(Me, keyascii, txtReportFor, "PURCHASE - P/R - S/W,PURCHASE - P/R,PURCHASE,PURCHASE RETURN,P/R SCRAPE WASTE,REPLACEMENT,ALL")
        End If
        If keyascii = Keys.Enter Then txtOther.Focus()
        If e.KeyCode = Keys.Up Then txtNumberTo.Focus()
    End Sub

    Private Sub txtOther_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOther.KeyDown
        Dim keyascii As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, keyascii, txtOther, "NO,YES")
        If keyascii = Keys.Enter Then txtFormatReport.Focus()
        If e.KeyCode = Keys.Up Then txtReportFor.Focus()
    End Sub

    Private Sub txtFormatReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormatReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        ' The format chosen here is the text the preview path tests for "Tax Register".
        setupmodule.ChangeTextForAll(Me, keyascii, txtFormatReport, "Summary,Dispatch Summary,Register,Tax Register")
        If keyascii = Keys.Enter Then txtCashCreditReport.Focus()
        If e.KeyCode = Keys.Up Then txtOther.Focus()
    End Sub

    Private Sub txtCashCreditReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCashCreditReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, keyascii, txtCashCreditReport, "Both,Cash,Credit")
        If keyascii = Keys.Enter Then txtItemsReport.Focus()
        If e.KeyCode = Keys.Up Then txtFormatReport.Focus()
    End Sub

    Private Sub txtItemReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtItemsReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, keyascii, txtItemsReport, "No,Yes,Total Qty")
        If keyascii = Keys.Enter Then txtOrderReport.Focus()
        If e.KeyCode = Keys.Up Then txtCashCreditReport.Focus()
    End Sub

    Private Sub txtOrderReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOrderReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, keyascii, txtOrderReport, "Date,Party,Station,Status")
        If keyascii = Keys.Enter Then txtTotalReport.Focus()
        If e.KeyCode = Keys.Up Then txtItemsReport.Focus()
    End Sub

    Private Sub txtTotalReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTotalReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, keyascii, txtTotalReport, "No,Yes")
        If keyascii = Keys.Enter Then txtPartyReport.Focus()
        If e.KeyCode = Keys.Up Then txtOrderReport.Focus()
    End Sub

    Private Sub txtPartyReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPartyReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        ' Enter with "Selected" opens a multiselect ledger picker instead of moving on; any other
        ' value goes straight to the city field.
        If keyascii = Keys.Enter Then
            If txtPartyReport.Text = "Selected" Then
                ' The Realcust setting decides the argument given to saveformload: "C6" when it is
                ' "Y", otherwise "All".
                If setting.Realcust = "Y" Then
                    real = "C6"
                Else : real = "All"
                End If
                ShadowForm.Close() : ShadowForm.Show()
                ' Each opening builds a new ledgerform in the next slot of newLedgerForm, so
                ' ledIndex grows with every Selected press and the array needs room for each new
                ' index.
                ledIndex = ledIndex + 1 : newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ' meFocusTo names the field that should get focus after the picker, here the city
                ' field that Enter would otherwise reach.
                newLedgerForm(ledIndex).meFocusTo = txtCityReport
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                ' Disabling this form keeps keyboard input on the picker while it is open.
                Me.Enabled = False
            Else : txtCityReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtTotalReport.Focus()
        ' Enter is tested before this call, so the Selected check reads the text as it was before
        ' ChangeTextForAll handles this key.
        setupmodule.ChangeTextForAll(Me, keyascii, txtPartyReport, "All,Selected")
    End Sub

    Private Sub txtCityReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCityReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        If keyascii = Keys.Enter Then
            If txtCityReport.Text = "Selected" Then
                ' Follows the party field's picker pattern with StationForm in its own shadow
                ' form, setting the area field as the next focus.
                ShadowForm3.Close() : ShadowForm3.Show() : StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString : StationForm.meFocusTo = txtAreaRerpot
                ShadowForm3.ShadoAlign(StationForm) : StationForm.DGV.Focus()
                Me.Enabled = False
            Else : txtAreaRerpot.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtPartyReport.Focus()
        setupmodule.ChangeTextForAll(Me, keyascii, txtCityReport, "All,Selected")
    End Sub

    Private Sub txtAreaReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAreaRerpot.KeyDown
        Dim keyascii As Integer = e.KeyCode
        If keyascii = Keys.Enter Then
            If txtAreaRerpot.Text = "Selected" Then
                ' The area, route, salesman and operator fields follow the same pattern with their
                ' own list forms and shadow forms.
                ShadowForm2.Close() : ShadowForm2.Show() : AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString : ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            Else : txtRoutReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtCityReport.Focus()
        setupmodule.ChangeTextForAll(Me, keyascii, txtAreaRerpot, "All,Selected")
    End Sub

    Private Sub txtRoutReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRoutReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        If keyascii = Keys.Enter Then
            If txtRoutReport.Text = "Selected" Then
                ShadowForm2.Close() : ShadowForm2.Show() : RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString : ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else : txtMrReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtAreaRerpot.Focus()
        setupmodule.ChangeTextForAll(Me, keyascii, txtRoutReport, "All,Selected")
    End Sub

    Private Sub txtMrReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMrReport.KeyDown
        Dim keyascii As Integer = e.KeyCode
        If keyascii = Keys.Enter Then
            If txtMrReport.Text = "Selected" Then
                ShadowForm3.Close() : ShadowForm3.Show() : SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString : ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus() : Me.Enabled = False
            Else : txtOperator.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtRoutReport.Focus()
        setupmodule.ChangeTextForAll(Me, keyascii, txtMrReport, "All,Selected")
    End Sub

    Private Sub txtOperator_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOperator.KeyDown
        Dim keyascii As Integer = e.KeyCode
        If keyascii = Keys.Enter Then
            ' Operator is last in the chain; any value other than Selected moves Enter to the
            ' preview button.
            If txtOperator.Text = "Selected" Then
                ShadowForm1.Close() : ShadowForm1.Show() : userlistform.meLoadAs = "multiselect"
                userlistform.meLoadFrom = Me.Name.ToString : ShadowForm1.ShadoAlign(userlistform)
                userlistform.DGV.Focus() : Me.Enabled = False
            Else : btnPreviewReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtMrReport.Focus()
        setupmodule.ChangeTextForAll(Me, keyascii, txtOperator, "All,Selected")
    End Sub

    Private Sub btnPreviewReport_Enter(sender As Object, e As System.EventArgs) Handles btnCancelReort.Enter, btnPreviewReport.Enter, btnPrintReport.Enter, btnEmail.Enter, btnExcel.Enter
        ' Focused buttons show white on blue; Leave swaps the colours back.
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(sender As Object, e As System.EventArgs) Handles btnCancelReort.Leave, btnPreviewReport.Leave, btnPrintReport.Leave, btnEmail.Leave, btnExcel.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As System.EventArgs) Handles btnPreviewReport.Click
        ' print is set before any branch, so it already holds the mode when the method leaves
        ' early for a picker form.
        print = "view"
        ' When series sales are enabled ("Y") for a sale report, preview first opens
        ' MultiSeriesForm. It passes this form as meCallTo and the start date as meFocusTo, then
        ' returns without running Report.
        If setting.Series_Sale = "Y" And myReportFor = "sale" Then
            Me.Enabled = False
            ShadowForm3.Close() : ShadowForm3.Show() : MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name : MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom : ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
            Exit Sub
        End If
        ' A bill-wise report whose format text is Tax Register first opens the sale or purchase
        ' ledger multiselect list, again returning before Report; other combinations go straight
        ' to Report in view mode.
        If myReportType = "billwise" And txtFormatReport.Text = "Tax Register" Then
            Me.Enabled = False
            ShadowForm3.Close() : ShadowForm3.Show()
            SalePurchaseLedgerListForm.meLoadFrom = Me.Name : SalePurchaseLedgerListForm.meLoadAs = "multiselect"
            If myReportFor = "sale" Then
                SalePurchaseLedgerListForm.meLoadFor = "sale"
            Else : SalePurchaseLedgerListForm.meLoadFor = "purchase"
            End If
            ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
            SalePurchaseLedgerListForm.DGV.Focus()
            Exit Sub
        End If
        Report(print)
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As System.EventArgs) Handles btnPrintReport.Click
        ' Mirrors the preview path with the mode set to "print".
        print = "print"
        If setting.Series_Sale = "Y" And myReportFor = "sale" Then
            Me.Enabled = False
            ShadowForm3.Close() : ShadowForm3.Show() : MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name : MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom : ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
            Exit Sub
        End If
        ' Unlike preview, this test reads repFormat rather than the format text box, and it calls
        ' unloadframe before opening the ledger list.
        If myReportType = "billwise" And repFormat = "Tax Register" Then
            Me.Enabled = False : unloadframe() : ShadowForm3.Close() : ShadowForm3.Show()
            SalePurchaseLedgerListForm.meLoadFrom = Me.Name : SalePurchaseLedgerListForm.meLoadAs = "multiselect"
            If myReportFor = "sale" Then
                SalePurchaseLedgerListForm.meLoadFor = "sale"
            Else : SalePurchaseLedgerListForm.meLoadFor = "purchase"
            End If
            ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm) : SalePurchaseLedgerListForm.DGV.Focus()
            Exit Sub
        End If
        Report(print)
    End Sub
End Class
