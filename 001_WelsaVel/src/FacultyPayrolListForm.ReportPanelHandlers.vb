' Drives the keyboard-only report panel of the faculty payroll list and the toolbar buttons that
' open it, the print prompt and the detail form. The date boxes check the dd-MM-yyyy format in
' their Validating handlers, and the shared dateValidated flag tells the Enter handlers whether
' focus really moved on. Enter walks down the fields and Up walks back. Choice fields pass their
' allowed values to ChangeTextForAll, and "Selected" opens a multi-select picker form while this
' form stays disabled. Preview and print go through Do_Report, export gathers the filters itself
' and calls Report, and cancel resets the filters and unlocks the grid and search panel.
Imports System.ComponentModel
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    Private Sub txtRepDateFrom_Validating(sender As Object, e As CancelEventArgs) Handles txtRepDateFrom.Validating

        Dim myDate As Date
        ' The parse is exact, so the text must be in dd-MM-yyyy form with no other layout
        ' accepted. On failure, setting e.Cancel keeps focus in this box and skips the rest of the
        ' handler.
        If DateTime.TryParseExact(txtRepDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtRepDateFrom.Focus()
            Return
        End If


        ' The parsed date is replaced by whatever Check_DateFromValidated returns, so the box
        ' shows that value rather than the typed one.
        myDate = Check_DateFromValidated(myDate)

        txtRepDateFrom.Text = Format(myDate, "dd-MM-yyyy")

        ' This keeps the range ordered: if From is day 15 and To is day 10 of the same month, To
        ' becomes a copy of From. It needs txtRepDateTo to hold a date that Convert.ToDateTime can
        ' read.
        If Convert.ToDateTime(txtRepDateFrom.Text) > Convert.ToDateTime(txtRepDateTo.Text) Then
            txtRepDateTo.Text = txtRepDateFrom.Text
        End If

    End Sub

    Private Sub txtRepDateTo_Validated(sender As Object, e As EventArgs) Handles txtRepDateTo.Validated
        ' Runs only when txtRepDateTo_Validating did not cancel, so the flag being True means the
        ' To date passed validation.
        dateValidated = True
    End Sub
    Private Sub txtRepDateTo_Validating(sender As Object, e As CancelEventArgs) Handles txtRepDateTo.Validating
        Dim myDate As Date
        If DateTime.TryParseExact(txtRepDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtRepDateTo.Focus()
            Return
        End If
        ' The From box is passed in so that Check_DateToValidated can compare the new To date
        ' against it, and its result is written back in dd-MM-yyyy form.
        myDate = Check_DateToValidated(myDate, Convert.ToDateTime(txtRepDateFrom.Text))
        txtRepDateTo.Text = Format(myDate, "dd-MM-yyyy")
    End Sub


    ''' <summary>
    ''' Shared by every input on the panel. It runs alongside each box's own KeyDown handler, so
    ''' Escape and PageDown (Keys.Next) work from any field.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateFrom.KeyDown, txtRepDateTo.KeyDown _
      , txtNumberFrom.KeyDown, txtNumberTo.KeyDown, txtFormatReport.KeyDown, txtCashCreditReport.KeyDown, txtItemsReport.KeyDown _
      , txtOrderReport.KeyDown, txtTotalReport.KeyDown, txtPartyReport.KeyDown, txtCityReport.KeyDown, txtAreaRerpot.KeyDown _
      , txtRoutReport.KeyDown, txtMrReport.KeyDown, txtRemarkCond.KeyDown, txtRemark.KeyDown

        If e.KeyCode = Keys.Escape Then
            Call btnCancelReort_Click(btnCancelReort, New System.EventArgs())
        End If
        If e.KeyCode = Keys.Next Then
            Call btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
        End If
    End Sub

    Private Sub txtRepDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' dateValidated is set by the date boxes' Validated handlers, so it must be cleared
            ' before focus moves on.
            dateValidated = False
            txtRepDateTo.Focus()

            If dateValidated = False Then
                txtRepDateFrom.Focus()
            End If

        End If
    End Sub
    Private Sub txtRepDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Moving focus triggers txtRepDateTo's Validating. If that cancels, focus stays put
            ' and Validated never sets the flag, so the check below brings focus back here.
            dateValidated = False
            txtNumberFrom.Focus()
            If dateValidated = False Then
                txtRepDateTo.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            txtRepDateFrom.Focus()
        End If

    End Sub

    Private Sub txtNumberFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty From number means no number range, so the To number box is skipped.
            If txtNumberFrom.Text.ToString.Length > 0 Then
                txtNumberTo.Focus()
            Else
                txtFormatReport.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            txtRepDateTo.Focus()
        End If

    End Sub

    Private Sub txtNumberTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumberTo.KeyDown
        If e.KeyCode = Keys.Enter Then

            txtFormatReport.Focus()


        End If

        If e.KeyCode = Keys.Up Then
            txtNumberFrom.Focus()
        End If

    End Sub

    Private Sub txtFormatReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormatReport.KeyDown

        Dim KeyCode As Integer = e.KeyCode
        ' Runs before the Enter check, so the value ChangeTextForAll leaves in the box is already
        ' in place when focus moves on. Key code 13 is Enter.
        ChangeTextForAll(Me, KeyCode, txtFormatReport, "Summary,Dispatch Summary,Register")

        If KeyCode = 13 Then
            txtCashCreditReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtNumberTo.Focus()
        End If
    End Sub


    Private Sub txtCashCreditReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCashCreditReport.KeyDown

        Dim KeyCode As Integer = e.KeyCode

        ' The allowed choices go to ChangeTextForAll as one comma-separated string, in the same
        ' way as the other choice fields.
        ChangeTextForAll(Me, KeyCode, txtCashCreditReport, "Both,Cash,Credit")

        If KeyCode = 13 Then
            txtItemsReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtFormatReport.Focus()
        End If
    End Sub
    Private Sub txtItemReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemsReport.KeyDown

        Dim KeyCode As Integer = e.KeyCode


        ChangeTextForAll(Me, KeyCode, txtItemsReport, "No,Yes")


        If KeyCode = 13 Then
            txtOrderReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtCashCreditReport.Focus()
        End If
    End Sub
    Private Sub txtOrderReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOrderReport.KeyDown

        Dim KeyCode As Integer = e.KeyCode


        ' Four ordering choices are offered here, unlike the two-value Yes/No fields.
        ChangeTextForAll(Me, KeyCode, txtOrderReport, "Date,Party,Station,Status")

        If KeyCode = 13 Then
            txtTotalReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtItemsReport.Focus()
        End If
    End Sub
    Private Sub txtTotalReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTotalReport.KeyDown

        Dim KeyCode As Integer = e.KeyCode


        ChangeTextForAll(Me, KeyCode, txtTotalReport, "No,Yes")

        If KeyCode = 13 Then
            txtPartyReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtOrderReport.Focus()
        End If
    End Sub

    Private Sub txtPartyReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPartyReport.KeyDown

        Dim KeyCode As Integer = e.KeyCode
        ' The Enter branch reads the box text before ChangeTextForAll runs at the end of this
        ' handler, which is the reverse order of the format and status fields.
        If KeyCode = 13 Then
            If txtPartyReport.Text = "Selected" Then
                ' The ledger filter passed to saveformload depends on the letter modMDIStype
                ' returns for mTFind and on Setting.Realcust. It is "C6" for the letters S, R, W,
                ' O, L or V and "D31" for any other letter, both only when Realcust is "Y", and
                ' "All" whenever Realcust is not "Y".
                If modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "W" Or modMDIStype(mTFind) = "O" Or modMDIStype(mTFind) = "L" Or modMDIStype(mTFind) = "V" Then
                    If Setting.Realcust = "Y" Then
                        real = "C6"
                    Else
                        real = "All"
                    End If
                Else
                    If Setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                End If

                ' The shadow form is closed and then shown again so that it comes up fresh behind
                ' the picker.
                ShadowForm.Close()

                ShadowForm.Show()
                ' Each opening takes the next slot of newLedgerForm, so ledIndex grows by one
                ' every time the party picker opens.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString + "Report"
                ' The picker is told its caller through meLoadFrom (this form's name plus
                ' "Report") and where focus should go next through meFocusTo.
                newLedgerForm(ledIndex).meFocusTo = txtCityReport
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                ' This form stays disabled while the picker has focus, so no keys reach the report
                ' panel until it is enabled again.
                Me.Enabled = False
            Else
                txtCityReport.Focus()

            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtTotalReport.Focus()

        End If


        ' Any key, including Enter and Up, is also passed to ChangeTextForAll with the two choices
        ' All and Selected.
        ChangeTextForAll(Me, KeyCode, txtPartyReport, "All,Selected")


    End Sub
    Private Sub txtCityReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCityReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If KeyCode = 13 Then
            If txtCityReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                ' Same picker pattern as the party field, using StationForm with ShadowForm3, and
                ' focus then goes to the area box.
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString + "Report"
                StationForm.meFocusTo = txtAreaRerpot
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtAreaRerpot.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtPartyReport.Focus()

        End If

        ChangeTextForAll(Me, KeyCode, txtCityReport, "All,Selected")

    End Sub
    Private Sub txtAreaReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAreaRerpot.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If KeyCode = 13 Then
            If txtAreaRerpot.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                ' Unlike the party and city pickers, no meFocusTo is set here.
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString + "Report"
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtRoutReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtCityReport.Focus()

        End If
        ChangeTextForAll(Me, KeyCode, txtAreaRerpot, "All,Selected")

    End Sub
    Private Sub txtRoutReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRoutReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If KeyCode = 13 Then
            If txtRoutReport.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                ' Route and area both use ShadowForm2 as their backdrop.
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString + "Report"
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtMrReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtAreaRerpot.Focus()

        End If
        ChangeTextForAll(Me, KeyCode, txtRoutReport, "All,Selected")

    End Sub

    Private Sub txtMrReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMrReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If KeyCode = 13 Then
            If txtMrReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                ' The salesman picker shares ShadowForm3 with the city picker.
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString + "Report"
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtRemarkCond.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtRoutReport.Focus()

        End If

        ChangeTextForAll(Me, KeyCode, txtMrReport, "All,Selected")

    End Sub

    Private Sub txtRemarkCond_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemarkCond.KeyDown

        Dim KeyCode As Integer = e.KeyCode

        ChangeTextForAll(Me, KeyCode, txtRemarkCond, "Not Req.,Exact,In Start,Any Where")

        If KeyCode = 13 Then
            ' The remark text box is only reached when a match mode other than "Not Req." is
            ' chosen. Otherwise Enter goes straight to the preview button.
            If txtRemarkCond.Text <> "Not Req." Then
                txtRemark.Focus()
            Else
                btnPreviewReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtMrReport.Focus()

        End If
    End Sub


    Private Sub txtRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark.KeyDown

        If e.KeyCode = Keys.Enter Then
            btnPreviewReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtRemarkCond.Focus()

        End If
    End Sub


    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click

        ' The grid and search panel are locked while the multi-print prompt is open.
        DGV.Enabled = False
        panelSearch.Enabled = False
        Call shado("multiPrint")

        ' The format picker is filled only when Setting.PrintFormatAsk is "Y". Otherwise its label
        ' and combo are hidden, so the prompt shows only txtMultiPrint.
        If Setting.PrintFormatAsk = "Y" Then
            Call loadFormatName_Transaction()
        Else
            lblMultiPrintFormatHed.Visible = False
            cmbMultiPrintFomat.Visible = False
        End If

        txtMultiPrint.Focus()
    End Sub

    Private Sub pbReport_Click(sender As Object, e As EventArgs) Handles pbReport.Click
        panelSearch.Enabled = False
        DGV.Enabled = False
        ' Centres the panel on the form. The "/" result is a Double that is rounded when assigned
        ' to Left: width 1001 and panel 600 give 200.5, which rounds to even, so Left is 200.
        panelControlReport.Left = (Me.Width - panelControlReport.Width) / 2
        panelControlReport.Top = (Me.Height - panelControlReport.Height) / 2
        panelControlReport.Visible = True
        Call shado("report")
        txtRepDateFrom.Focus()
        ' Sends a Home keystroke so the caret starts at the start of the From date text.
        SendKeys.Send("{Home}")
    End Sub


    Private Sub pbDetail_Click(sender As Object, e As EventArgs) Handles pbDetail.Click

        ' With no current row there is nothing to show, so the form stays enabled and nothing
        ' opens.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Me.Focus()
        Me.Enabled = False
        ShadowForm.Close()
        ShadowForm.Show()
        transaction_OtherDetailform.meLoadAs = "ModifyList"
        transaction_OtherDetailform.myVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
        ' Challan lists take the entry number and date from the challan and chdate columns. Other
        ' lists take them from vcn and date.
        If meChallan = True Then
            transaction_OtherDetailform.myEntryno = DGV.Item("challan", DGV.CurrentRow.Index).Value
            transaction_OtherDetailform.myDate = DGV.Item("chdate", DGV.CurrentRow.Index).Value
        Else
            transaction_OtherDetailform.myEntryno = DGV.Item("vcn", DGV.CurrentRow.Index).Value
            transaction_OtherDetailform.myDate = DGV.Item("date", DGV.CurrentRow.Index).Value
        End If

        transaction_OtherDetailform.meChallan = meChallan
        ShadowForm.ShadoAlign(transaction_OtherDetailform)
        ' The detail form opens read-only, with only its button panel usable and Modify focused.
        transaction_OtherDetailform.panelMain.Enabled = False
        transaction_OtherDetailform.panelButton.Visible = True
        transaction_OtherDetailform.panelButton.Enabled = True
        transaction_OtherDetailform.btnModify.Focus()
    End Sub


    Private Sub btnCancelReort_KeyDown(sender As Object, e As KeyEventArgs) Handles btnCancelReort.KeyDown, btnExportReport.KeyDown, btnPrintReport.KeyDown, btnPreviewReport.KeyDown

        ' Escape on any report button acts like the cancel button, in the same way as on the input
        ' boxes.
        If e.KeyCode = Keys.Escape Then Call btnCancelReort_Click(btnCancelReort, New System.EventArgs())

    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click

        Call Do_Report("view")

    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click

        Call Do_Report("print")

    End Sub

    Private Sub btnExportReport_Click(sender As Object, e As EventArgs) Handles btnExportReport.Click

        ' The panel and shadow are hidden and the form repainted before the wait form appears, so
        ' the message is drawn over the grid while the export runs.
        panelControlReport.Visible = False
        panelShadow.Visible = False
        Me.Refresh()

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.Refresh()

        ' The dates are parsed and formatted again as dd-MM-yyyy before they are stored in
        ' repDateFrom and repDateTo for Report.
        repDateFrom = Format(Convert.ToDateTime(txtRepDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtRepDateTo.Text), "dd-MM-yyyy")
        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        ' A number range is built by GET_FromToNo only when a From number was typed. An empty From
        ' gives an empty range, whatever the To box holds.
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
        ' The export runs synchronously. The wait form is closed and the grid and search panel are
        ' unlocked only after Report returns.
        Call Report("export")
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelSearch.Enabled = True
        DGV.Focus()


    End Sub

    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click

        ' Each selector box goes back to "All" and its code list is cleared, so a later report
        ' does not reuse picks from a cancelled session.
        txtPartyReport.Text = "All"
        myPartyCodeListReport = ""
        txtCityReport.Text = "All"
        myCityCodeListReport = ""
        txtAreaRerpot.Text = "All"
        myAreaCodeListReport = ""
        txtRoutReport.Text = "All"
        myRoutCodeListReport = ""
        txtMrReport.Text = "All"
        myMrCodeListReport = ""


        panelControlReport.Visible = False
        panelShadow.Visible = False
        ' This undoes the locking done by pbReport_Click and returns focus to the grid.
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()

    End Sub

End Class
