' Drives the daily discount statement filter screen from the keyboard, checks the date boxes, and
' routes the three report buttons. Each filter box moves forward on Enter and back on Up. A shared
' KeyDown handler also catches Escape, which closes the screen, and PageDown, which previews.
' Boxes set to "Selected" open a multi-select picker over a shadow backdrop and disable this form
' while it is up. Preview, Print and Export share one flow: they set the shared print mode, then
' open a series, store or item group picker, chosen from settings, and hand control to it.
Imports WelsaVel.WavesAPI
Imports WelsaVel.WavesAPI.GetDGV
Imports System.Math
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports NCalc

Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text that is not a date shows a message and pulls focus back, so the user cannot leave the
    ''' box with bad input.
    ''' </summary>
    Private Sub txtDateFrom_Leave(sender As Object, e As System.EventArgs) Handles txtDateFrom.Leave
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        Else
            ' Only the day and month are kept and the year is swapped for
            ' the other year of the financial year. A date before the start takes the end year,
            ' and a date after the end takes the start year. A result still outside is rejected.
            If CDate(txtDateFrom.Text) < financialyearfrom Or CDate(txtDateFrom.Text) > financialyearto Then
                SwapDateIntoFinancialYear(txtDateFrom)
            End If
        End If
        ' sender is typed Object, so these colour changes are late-bound. They run on every exit,
        ' whether or not the date was accepted.
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Same checks as txtDateFrom_Leave, applied to the end date on its own without comparing it to
    ''' txtDateFrom.
    ''' </summary>
    Private Sub txtDateTo_Leave(sender As Object, e As System.EventArgs) Handles txtDateTo.Leave
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        Else
            If CDate(txtDateTo.Text) < financialyearfrom Or CDate(txtDateTo.Text) > financialyearto Then
                SwapDateIntoFinancialYear(txtDateTo)
            End If
        End If
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' One handler is wired to every filter box, and each box also has its own KeyDown handler, so
    ''' both fire on each key. Escape closes this form and its ReportShadowForm backdrop, then
    ''' reloads the main form's frame and returns focus to its first button.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtReportFor.KeyDown, txtOther.KeyDown, txtFormatReport.KeyDown, txtItemsReport.KeyDown, txtNumberFrom.KeyDown, txtNumberTo.KeyDown, txtDateFrom.KeyDown, txtDateTo.KeyDown, txtMrReport.KeyDown, txtRoutReport.KeyDown, txtAreaRerpot.KeyDown, txtCityReport.KeyDown, txtPartyReport.KeyDown, txtTotalReport.KeyDown, txtOrderReport.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ReportShadowForm.Close()
            ' The main form is re-enabled before Activate and Focus, because a disabled form's
            ' controls cannot take focus.
            mainform.Enabled = True
            Call loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
        ' Passing btnPreviewReport as sender makes this run exactly like a click on Preview, so
        ' print becomes "view".
        If e.KeyCode = Keys.PageDown Then btnPreviewReport_Click(btnPreviewReport, New EventArgs)
    End Sub

    ''' <summary>
    ''' Enter follows this chain: date from, date to, number from, number to, report for, other,
    ''' format, items, order, total, party, city, area, route, MR, then the Preview button. Up steps
    ''' back one box along the same chain, and txtDateFrom has no Up step.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then txtDateTo.Focus()
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtNumberFrom.Focus()
        If e.KeyCode = Keys.Up Then txtDateFrom.Focus()
    End Sub

    Private Sub txtNumberFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty start number skips txtNumberTo and jumps to txtReportFor. Up from
            ' txtReportFor still lands on txtNumberTo.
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
        ' The key code is copied to an Integer and passed to ChangeTextForAll together with this
        ' box's allowed values as one comma-separated string. The order of that string is the
        ' order of the options.
        Dim KeyCode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, KeyCode, txtReportFor, "SALE - S/R - S/W,SALE - S/R,SALE,SALE RETURN,S/R SCRAPE WASTE,REPLACEMENT,ALL")
        If KeyCode = Keys.Enter Then txtOther.Focus()
        If e.KeyCode = Keys.Up Then txtNumberTo.Focus()
    End Sub

    Private Sub txtOther_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOther.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ' Upper-case "NO,YES" here, while txtItemsReport and txtTotalReport use "No,Yes". Any
        ' literal comparison of these texts must match the case.
        Call ChangeTextForAll(Me, KeyCode, txtOther, "NO,YES")
        If KeyCode = Keys.Enter Then txtFormatReport.Focus()
        If e.KeyCode = Keys.Up Then txtReportFor.Focus()
    End Sub

    Private Sub txtFormatReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormatReport.KeyDown
        If e.KeyCode = Keys.Enter Then txtItemsReport.Focus()
        If e.KeyCode = Keys.Up Then txtOther.Focus()
    End Sub

    Private Sub txtItemReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtItemsReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, KeyCode, txtItemsReport, "No,Yes")
        If KeyCode = Keys.Enter Then txtOrderReport.Focus()
        If e.KeyCode = Keys.Up Then txtFormatReport.Focus()
    End Sub

    Private Sub txtOrderReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOrderReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ' The option list depends on myReportType, and billsummary and billdiscount share the same
        ' four orders. For any other report type no list is passed, so only Enter and Up do
        ' anything here.
        If myReportType = "itemsummary" Then
            Call ChangeTextForAll(Me, KeyCode, txtOrderReport, "Group,Item")
        ElseIf myReportType = "partysummary" Then
            Call ChangeTextForAll(Me, KeyCode, txtOrderReport, "Party,Station")
        ElseIf myReportType = "billsummary" Then
            Call ChangeTextForAll(Me, KeyCode, txtOrderReport, "Date,Party,Station,Status")
        ElseIf myReportType = "billdiscount" Then
            Call ChangeTextForAll(Me, KeyCode, txtOrderReport, "Date,Party,Station,Status")
        End If
        If KeyCode = Keys.Enter Then txtTotalReport.Focus()
        If e.KeyCode = Keys.Up Then txtItemsReport.Focus()
    End Sub

    Private Sub txtTotalReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTotalReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, KeyCode, txtTotalReport, "No,Yes")
        If KeyCode = Keys.Enter Then txtPartyReport.Focus()
        If e.KeyCode = Keys.Up Then txtOrderReport.Focus()
    End Sub

    ''' <summary>
    ''' Choosing "Selected" and pressing Enter opens a ledger picker in multiselect mode. Any other
    ''' value just moves on to txtCityReport.
    ''' </summary>
    Private Sub txtPartyReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPartyReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtPartyReport.Text = "Selected" Then
                ' real goes to saveformload: "C6" when Setting.Realcust is "Y", otherwise "All".
                If Setting.Realcust = "Y" Then real = "C6" Else real = "All"
                ' The backdrop is closed before it is shown, so a fresh one is displayed even if
                ' one was left open. ShadoAlign then positions the picker over it.
                ShadowForm.Close()
                ShadowForm.Show()
                ' ledIndex is bumped before use, so each opening gets its own new ledgerform in
                ' the next newLedgerForm slot. meFocusTo tells the picker to return focus to
                ' txtCityReport.
                ledIndex += 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                newLedgerForm(ledIndex).meFocusTo = txtCityReport
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                ' This form is disabled so keystrokes go only to the picker until it re-enables
                ' this form.
                Me.Enabled = False
            Else
                txtCityReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtTotalReport.Focus()
        ' This runs after the Enter branch, so the "Selected" test above sees the text as it was
        ' before this key.
        Call ChangeTextForAll(Me, e.KeyCode, txtPartyReport, "All,Selected")
    End Sub

    ''' <summary>
    ''' Same pattern as the party box, but the shared StationForm instance is reused rather than a
    ''' new one being created. Its backdrop is ShadowForm3, and it returns focus to txtAreaRerpot.
    ''' </summary>
    Private Sub txtCityReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCityReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCityReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString
                StationForm.meFocusTo = txtAreaRerpot
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtAreaRerpot.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtPartyReport.Focus()
        Call ChangeTextForAll(Me, e.KeyCode, txtCityReport, "All,Selected")
    End Sub

    ''' <summary>
    ''' Area selection uses AreaListForm over ShadowForm2. No meFocusTo is assigned here. A plain
    ''' Enter goes on to txtRoutReport.
    ''' </summary>
    Private Sub txtAreaReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAreaRerpot.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAreaRerpot.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtRoutReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtCityReport.Focus()
        Call ChangeTextForAll(Me, e.KeyCode, txtAreaRerpot, "All,Selected")
    End Sub

    ''' <summary>
    ''' Route selection shares ShadowForm2 with the area picker. Closing it first clears any
    ''' backdrop left from that picker.
    ''' </summary>
    Private Sub txtRoutReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRoutReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtRoutReport.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtMrReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtAreaRerpot.Focus()
        Call ChangeTextForAll(Me, e.KeyCode, txtRoutReport, "All,Selected")
    End Sub

    ''' <summary>
    ''' Last filter box. A plain Enter moves to btnPreviewReport; "Selected" opens SalesManForm over
    ''' ShadowForm3.
    ''' </summary>
    Private Sub txtMrReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMrReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtMrReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
                Me.Enabled = False
            Else
                btnPreviewReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtRoutReport.Focus()
        Call ChangeTextForAll(Me, e.KeyCode, txtMrReport, "All,Selected")
    End Sub

    ''' <summary>
    ''' Every report button shares this highlight. Colours invert on entering and are restored by
    ''' the Leave handler below.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As Object, e As System.EventArgs) Handles btnCancelReort.Enter, btnEmail.Enter, btnPrintReport.Enter, btnExport.Enter, btnPreviewReport.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(sender As Object, e As System.EventArgs) Handles btnCancelReort.Leave, btnEmail.Leave, btnPrintReport.Leave, btnExport.Leave, btnPreviewReport.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' The print field is shared state that the picker flow later reads to decide how the report is
    ''' produced. Setting.Series_Sale = "Y" is tested first. Otherwise, any store other than "01"
    ''' goes to the store picker, and only store "01" reaches the item group picker. Example:
    ''' Series_Sale "N" and Store "02" opens MultiStoreForm.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As System.Object, e As System.EventArgs) Handles btnPreviewReport.Click
        print = "view"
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
        ElseIf Setting.Store <> "01" Then
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiStoreForm.meLoadAs = "DailyDiscountStatementForm"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = btnPreviewReport
            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()
            ' With no stores listed, the backdrop and picker close at once, and since this form
            ' was never disabled in this branch, it stays usable.
            If MultiStoreForm.DGV.Rows.Count <= 0 Then ShadowForm3.Close() : MultiStoreForm.Close()
        Else
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            ' An empty group list closes the picker right away, re-enables this form and returns
            ' focus to the date boxes.
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same three-way flow as Preview, differing only in setting print to "print". The store branch
    ''' still sends focus back to btnPreviewReport.
    ''' </summary>
    Private Sub btnPrintReport_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintReport.Click
        print = "print"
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
        ElseIf Setting.Store <> "01" Then
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiStoreForm.meLoadAs = "DailyDiscountStatementForm"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = btnPreviewReport
            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()
            If MultiStoreForm.DGV.Rows.Count <= 0 Then ShadowForm3.Close() : MultiStoreForm.Close()
        Else
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same three-way flow as Preview, with print set to "excel" so the continuing picker flow
    ''' exports instead of viewing or printing.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        print = "excel"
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
        ElseIf Setting.Store <> "01" Then
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiStoreForm.meLoadAs = "DailyDiscountStatementForm"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = btnPreviewReport
            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()
            If MultiStoreForm.DGV.Rows.Count <= 0 Then ShadowForm3.Close() : MultiStoreForm.Close()
        Else
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        End If
    End Sub
End Class
