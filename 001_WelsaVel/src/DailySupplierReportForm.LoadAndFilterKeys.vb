' Collects the options for a supplier report: a date range, a report scope, NO/YES flags, and
' ALL/SELECTED filters for salesman, area, route and operator. Enter moves through a fixed chain
' of fields and Up moves back. Each choice field passes its keys and a comma list of options to
' ChangeTextForAll. Choosing SELECTED opens a multiselect list form over a shadow form. PageDown
' or the preview button starts the report. It goes through a series picker, straight to Do_Report,
' or through a ledger multiselect, depending on settings and myReportType.
Imports WelsaVel.setupmodule
Imports WelsaVel.commonmodule
Imports WelsaVel.ledgermodule
Imports WelsaVel.transactionmodule
Partial Public Class DailySupplierReportForm
    Inherits System.Windows.Forms.Form

    Private Sub DailySupplierReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 530 : Me.Height = 400
        ' Centres the form horizontally against mainwidth. A mainwidth of 1280 gives a Left of
        ' (1280 - 530) / 2 = 375.
        Me.Left = (mainwidth - Me.Width) / 2 : Me.Top = 50


        ' Both boxes get the later of the two last-transaction dates, so the default range is a
        ' single day. On a tie the bills date is used.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

        ' Any myReportType other than these four leaves lblTitle with its designer text.
        If myReportType = "statement" Then
            lblTitle.Text = "SUPPLIER STATEMENT"
        ElseIf myReportType = "summary" Then
            lblTitle.Text = "SUPPLIER SUMMARY"
        ElseIf myReportType = "groupwise" Then
            lblTitle.Text = "SUPPLIER / GROUP WISE SUMMARY"
        ElseIf myReportType = "productwise" Then
            lblTitle.Text = "SUPPLIER / PRODUCT WISE SUMMARY"
        End If
    End Sub

    ''' <summary>
    ''' Handles both the date boxes and the choice boxes. The sender is late-bound, so any control
    ''' wired here must expose BackColor and ForeColor. SendKeys puts the caret at the start of the
    ''' text.
    ''' </summary>
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtDateTo.Enter, txtDateFrom.Enter, txtMr.Enter, txtRout.Enter, txtReportFor.Enter, txtArea.Enter, txtOperator.Enter, txtOther.Enter, txtItem.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub
    ''' <summary>
    ''' The two date boxes are left out because their own Leave handlers reset these colours after
    ''' validation.
    ''' </summary>
    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtMr.Leave, txtRout.Leave, txtReportFor.Leave, txtArea.Leave, txtOperator.Leave, txtOther.Leave, txtItem.Leave
        sender.backColor = Color.LightBlue
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE") : txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            ' The day and month are kept and the year is swapped: before the year start the end
            ' year is used, after the year end the start year. For a year of 01-04-2023 to
            ' 31-03-2024, 15-02-2023 becomes 15-02-2024 and 10-05-2024 becomes 10-05-2023. A date
            ' still outside (two or more years out) is refused.
            SwapDateIntoFinancialYear(txtDateFrom)
        End If
        sender.backColor = Color.LightBlue
        sender.forecolor = Color.Navy
    End Sub
    ''' <summary>
    ''' Same checks as the from date. This handler does not compare the to date with the from date.
    ''' </summary>
    Private Sub txtDateTo_Leave(sender As Object, e As EventArgs) Handles txtDateTo.Leave
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE") : txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateTo)
        End If
        sender.backColor = Color.LightBlue
        sender.forecolor = Color.Navy
    End Sub
    ''' <summary>
    ''' Runs for every field in addition to each field's own KeyDown handler. Escape closes this
    ''' form and the shadow form, then re-enables the main form and returns focus to its first
    ''' button.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown, txtDateFrom.KeyDown, txtMr.KeyDown, txtRout.KeyDown, txtReportFor.KeyDown, txtArea.KeyDown, txtOperator.KeyDown, txtOther.KeyDown, txtItem.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close() : ReportShadowForm.Close() : loadframe() : mainform.Enabled = True : mainform.Activate() : mainform.Buttons.Button0.Focus()
        ' PageDown previews from any field without walking the rest of the chain.
        If e.KeyCode = Keys.PageDown Then btnPreviewReport_Click(btnPreviewReport, New System.EventArgs)
    End Sub
    ''' <summary>
    ''' The Enter chain runs from date, to date, report for, other, item, salesman, area, route,
    ''' operator, then the preview button. Each field's Up key steps one place back along it.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then txtDateTo.Focus()
    End Sub
    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtReportFor.Focus()
        If e.KeyCode = Keys.Up Then txtDateFrom.Focus()
    End Sub
    Private Sub txtReportFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportFor.KeyDown
        Dim keyascii As Integer
        ' The key code is used as a number here, and 13 is the Enter key code.
        keyascii = CInt(e.KeyCode)
        ' Only the option list differs between the choice fields. Enter acts on the text that
        ' ChangeTextForAll leaves in the box.
        ChangeTextForAll(Me, keyascii, txtReportFor, "PURCHASE - P/R - S/W,PURCHASE - P/R,PURCHASE,PURCHASE RETURN,P/R SCRAPE WASTE,REPLACEMENT,ALL")
        If keyascii = 13 Then txtOther.Focus()
        If e.KeyCode = Keys.Up Then txtDateTo.Focus()
    End Sub
    Private Sub txtOther_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOther.KeyDown
        Dim keyascii As Integer
        keyascii = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtOther, "NO,YES")
        If keyascii = 13 Then txtItem.Focus()
        If e.KeyCode = Keys.Up Then txtReportFor.Focus()
    End Sub
    Private Sub txtItem_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItem.KeyDown
        Dim keyascii As Integer
        keyascii = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtItem, "NO,YES")
        If keyascii = 13 Then txtMr.Focus()
        If e.KeyCode = Keys.Up Then txtOther.Focus()
    End Sub
    Private Sub txtMr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMr.KeyDown
        Dim keyascii As Integer
        keyascii = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtMr, "ALL,SELECTED")
        If keyascii = 13 Then
            ' SELECTED opens the salesman list in multiselect mode and gives it this form's name.
            ' Unlike the area and route branches, this branch does not disable the form.
            If txtMr.Text = "SELECTED" Then
                ShadowForm3.Close() : ShadowForm3.Show() : SalesManForm.meLoadAs = "multiselect" : SalesManForm.meLoadFrom = Me.Name
                ShadowForm3.ShadoAlign(SalesManForm) : SalesManForm.DGV.Focus()
            Else
                ' With ALL, Enter simply moves on and no list is opened.
                txtArea.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtItem.Focus()
    End Sub
    Private Sub txtArea_KeyDown(sender As Object, e As KeyEventArgs) Handles txtArea.KeyDown
        Dim keyascii As Integer
        keyascii = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtArea, "ALL,SELECTED")
        If keyascii = 13 Then
            If txtArea.Text = "SELECTED" Then
                ' The shadow form is closed before it is shown, so it is re-shown even if it was
                ' already open. This form is disabled while the area list has focus.
                ShadowForm2.Close() : ShadowForm2.Show() : AreaListForm.meLoadAs = "multiselect" : AreaListForm.meLoadFrom = Me.Name.ToString : ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus() : Me.Enabled = False
            Else
                txtRout.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtMr.Focus()
    End Sub
    Private Sub txtRout_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRout.KeyDown
        Dim keyascii As Integer
        keyascii = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtRout, "ALL,SELECTED")
        If keyascii = 13 Then
            If txtRout.Text = "SELECTED" Then
                ' Same pattern as area, using RouteListForm.
                ShadowForm2.Close() : ShadowForm2.Show() : RouteListForm.meLoadAs = "multiselect" : RouteListForm.meLoadFrom = Me.Name.ToString : ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus() : Me.Enabled = False
            Else
                txtOperator.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtArea.Focus()
    End Sub
    Private Sub txtOperator_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOperator.KeyDown
        Dim keyascii As Integer
        keyascii = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtOperator, "ALL,SELECTED")
        ' Operator has no list branch, so SELECTED on this field opens nothing here.
        If keyascii = 13 Then btnPreviewReport.Focus()
        If e.KeyCode = Keys.Up Then txtRout.Focus()
    End Sub

    ''' <summary>
    ''' Shared highlight for the three buttons. Leave restores the white-on-blue look.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        ' mePrint is set before every branch below, so each path sees view mode.
        mePrint = "view"
        ' When purchase series is on, the series picker takes over. It receives this form and
        ' txtDateFrom as its call and focus targets, and Exit Sub skips the summary and ledger
        ' paths.
        If Setting.Series_Purc = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close() : ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "DailySupplierReportForm" : MultiSeriesForm.meLoadFrom = Me.Name : MultiSeriesForm.meCallTo = Me : MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm) : MultiSeriesForm.DGV.Focus() : Exit Sub
        End If
        ' The summary report goes straight to Do_Report without any ledger selection.
        If myReportType = "summary" Then Do_Report() : Exit Sub
        ' ledIndex is incremented first, so each run stores its ledger form in a new slot of
        ' newLedgerForm. The "D31" value in real is passed to saveformload.
        real = "D31" : ShadowForm.Close() : ShadowForm.Show() : ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform() : newLedgerForm(ledIndex).meLoadAs = "multiselect"
        newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString() : ShadowForm.ShadoAlign(newLedgerForm(ledIndex)) : newLedgerForm(ledIndex).saveformload(Trim(real))
        ' The form stays disabled while the ledger list has focus.
        newLedgerForm(ledIndex).DGV.Focus() : Me.Enabled = False
    End Sub

End Class
