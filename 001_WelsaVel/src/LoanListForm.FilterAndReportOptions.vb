' Handles the keys and validation for the loan list's filter panel and its report-options panel.
' In both panels, Enter on a field set to "Selected" opens a multiselect picker (ledger, station,
' area, route or salesman) aligned by a shadow form and disables this form. Any other value moves
' focus to the next field. In the filter panel the last field runs Filter, which loads the list
' and chart and then either focuses the grid or closes the form and returns control to the caller.
' Report fields form an Enter and Up chain, date boxes are checked as dd-MM-yyyy, and Escape or
' PageDown cancels or previews from any report box.
Imports System.ComponentModel

Partial Public Class LoanListForm
    Inherits Form

    Private Sub txtFiltParty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltParty.KeyPress
        ' The typed character is turned into its code so that 13, the carriage return sent by
        ' Enter, can be tested below.
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then

            ' Only the exact text "Selected" opens the ledger picker; "All" or any other text just
            ' moves focus on to the city field.
            If Me.txtFiltParty.Text = "Selected" Then


                ' The screen type held at modMDIStype(mTFind) picks the ledger filter passed to
                ' saveformload. With Realcust "Y", the six listed types get "C6" and every other
                ' type gets "D31"; when Realcust is anything else, the filter is "All".
                If modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "W" Or modMDIStype(mTFind) = "O" Or modMDIStype(mTFind) = "L" Or modMDIStype(mTFind) = "V" Then
                    If setting.Realcust = "Y" Then
                        real = "C6"
                    Else
                        real = "All"
                    End If

                Else
                    If setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                End If


                ' The shadow form is closed and shown again so it is fresh before ShadoAlign
                ' positions the picker over it.
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each picker opened from here gets the next slot in newLedgerForm, so a new
                ' ledgerform instance is created rather than an earlier one being reused.
                ledIndex = ledIndex + 1

                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                ' The picker is tagged with this form's name as its caller; the report-panel copy
                ' of this code appends "Report" to tell the two panels apart.
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            Else
                txtFiltCity.Focus()
            End If

        End If

        ' This runs after the Enter branch for every key, so the text tested above is the value
        ' the field held before this keystroke reached ChangeTextForAll.
        ChangeTextForAll(Me, KeyAscii, Me.txtFiltParty, "All,Selected")

    End Sub
    Private Sub txtFiltCity_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltCity.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            If Me.txtFiltCity.Text = "Selected" Then
                ' Unlike the ledger picker, StationForm is used as a single shared instance; only
                ' its load mode and caller are reset before it is aligned and focused.
                ShadowForm3.Close()
                ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtFiltArea.Focus()
            End If
        End If

        ChangeTextForAll(Me, KeyAscii, Me.txtFiltCity, "All,Selected")

    End Sub
    Private Sub txtFiltArea_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltArea.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            ' The area picker uses ShadowForm2 as its backdrop.
            If Me.txtFiltArea.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtFiltRout.Focus()
            End If
        End If

        ChangeTextForAll(Me, KeyAscii, Me.txtFiltArea, "All,Selected")

    End Sub
    ''' <summary>
    ''' The route field repeats the pattern, with the route list as its picker and ShadowForm2
    ''' behind it.
    ''' </summary>
    Private Sub txtFiltRout_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltRout.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            If Me.txtFiltRout.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtFiltMr.Focus()
            End If
        End If

        ChangeTextForAll(Me, KeyAscii, Me.txtFiltRout, "All,Selected")

    End Sub
    Private Sub txtFiltMr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltMr.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' This is the last filter field, so Enter on any value other than "Selected" runs the
        ' filter directly instead of moving focus.
        If KeyAscii = 13 Then
            If Me.txtFiltMr.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
                Me.Enabled = False
            Else
                Filter()
            End If
        End If

        ChangeTextForAll(Me, KeyAscii, Me.txtFiltMr, "All,Selected")

    End Sub

#Region "Report Tab Code Zone"
    ''' <summary>
    ''' Hides the filter panel and shows the grid, then loads the transactions for the chosen dates
    ''' and number range while a wait form is displayed. It ends by either focusing the last row or
    ''' closing this form and handing control back to whichever form opened it.
    ''' </summary>
    Public Sub Filter()
        panelFilter.Visible = False
        panelShadow.Visible = False
        DGV.Visible = True

        ' Both filter dates are parsed with DateCulture into the shared modDateFrom and modDateTo.
        ' Text that Convert.ToDateTime cannot parse throws here, before the wait form appears.
        modDateFrom = Convert.ToDateTime(txtFiltDateFrom.Text, DateCulture)
        modDateTo = Convert.ToDateTime(txtFiltDateTo.Text, DateCulture)

        txtDateFrom.Text = txtFiltDateFrom.Text
        txtDateTo.Text = txtFiltDateTo.Text
        ' Repainting now lets the hidden panel and the copied dates show before the slow load
        ' starts.
        Refresh()

        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Loading"
        pleasewaitform.lblMsg2.Text = lblHeading.Text
        pleasewaitform.Refresh()

        ' A number range is built only when both boxes hold text; if either is empty, filtNoFromTo
        ' is cleared so that no number range is applied.
        If txtFiltNoFrom.Text.Length > 0 And txtFiltNoTo.Text.Length > 0 Then
            filtNoFromTo = GET_FromToNo(txtFiltNoFrom.Text, txtFiltNoTo.Text)
        Else
            filtNoFromTo = String.Empty
        End If

        ' The list is loaded first and the chart is designed after it, both while the form is
        ' disabled and the wait form is up.
        load_transactionList()
        DesignChart()

        pleasewaitform.Close()
        WaitShadow.Close()

        Me.Enabled = True

        ' With rows present, the current cell is set to the "lname" column of the last row; for
        ' example, with 5 rows it lands on row index 4.
        If DGV.Rows.Count > 0 Then

            panelSearch.Enabled = True
            panelFooterLeft.Enabled = True
            cmbGraphStyle.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
            DGV.Enabled = True
            DGV.Focus()

        Else
            MsgBox("Record not found")

            ' When nothing is found, the screen counter mTFind is stepped back and this form
            ' closes. Control then returns to the pending challan/bill form if that opened it, or
            ' to the main form otherwise.
            If meLoadFrom = "PendingChallanBillForm" Then
                mTFind -= 1
                Me.Close()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                newPendingChallanBillForm(pcbIndex).LoadPending_Bill()

                ' meChallan decides which of the pending form's two grids gets focus after its
                ' bills are reloaded.
                If Not meChallan Then
                    newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                Else
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                End If

            Else
                mTFind -= 1
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If

        End If
    End Sub


    ''' <summary>
    ''' This one handler colours every report box on entry. It relies on late binding of sender, so
    ''' any control added to the Handles list must expose BackColor and ForeColor.
    ''' </summary>
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtPartyReport.Enter, txtAreaRerpot.Enter, txtRoutReport.Enter, txtMrReport.Enter, txtCityReport.Enter, txtRepDateTo.Enter, txtRepDateFrom.Enter, txtItemsReport.Enter, txtNumberFrom.Enter, txtNumberTo.Enter, txtFormatReport.Enter, txtCashCreditReport.Enter, txtTotalReport.Enter, txtOrderReport.Enter, txtSelected.Enter, txtCompReport.Enter, txtRemark.Enter, txtRemarkCond.Enter
        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.White
    End Sub
    ''' <summary>
    ''' The two date boxes are left out of this list because each has its own Leave handler below,
    ''' which sets the same colours.
    ''' </summary>
    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtPartyReport.Leave, txtAreaRerpot.Leave, txtRoutReport.Leave, txtMrReport.Leave, txtCityReport.Leave, txtNumberFrom.Leave, txtNumberTo.Leave, txtItemsReport.Leave, txtFormatReport.Leave, txtCashCreditReport.Leave, txtTotalReport.Leave, txtOrderReport.Leave, txtSelected.Leave, txtCompReport.Leave, txtRemark.Leave, txtRemarkCond.Leave
        sender.backColor = Color.Honeydew
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtRepDateFrom_Leave(sender As Object, e As EventArgs) Handles txtRepDateFrom.Leave
        sender.backColor = Color.Honeydew
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtRepDateTo_Leave(sender As Object, e As EventArgs) Handles txtRepDateTo.Leave
        sender.backColor = Color.Honeydew
        sender.forecolor = Color.Navy
    End Sub


    ''' <summary>
    ''' WinForms raises Validated only when Validating was not cancelled, so this flag becomes True
    ''' only for an accepted date.
    ''' </summary>
    Private Sub txtRepDateFrom_Validated(sender As Object, e As EventArgs) Handles txtRepDateFrom.Validated
        dateValidated = True
    End Sub
    Private Sub txtRepDateFrom_Validating(sender As Object, e As CancelEventArgs) Handles txtRepDateFrom.Validating


        Dim tmpDateFrom As Date

        ' Only the exact dd-MM-yyyy form is accepted. On failure, the focus change is cancelled
        ' and the box keeps focus until a valid date is typed.
        If Not Date.TryParseExact(Me.txtRepDateFrom.Text, "dd-MM-yyyy".ToCharArray, Nothing, Globalization.DateTimeStyles.AdjustToUniversal, tmpDateFrom) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtRepDateFrom.Focus()
            Exit Sub
        End If

        ' Check_DateFromValidated may adjust the parsed date; the result is then written back in
        ' the same dd-MM-yyyy form.
        tmpDateFrom = Check_DateFromValidated(tmpDateFrom)
        Me.txtRepDateFrom.Text = Format(tmpDateFrom, "dd-MM-yyyy")

        ' Keeps the range ordered: if the from date is now later than the to date, for example
        ' five days later, the to box is overwritten with the from date.
        If Convert.ToDateTime(txtRepDateFrom.Text, DateCulture) > Convert.ToDateTime(txtRepDateTo.Text, DateCulture) Then
            txtRepDateTo.Text = txtRepDateFrom.Text
        End If

    End Sub
    Private Sub txtRepDateTo_Validated(sender As Object, e As EventArgs) Handles txtRepDateTo.Validated
        dateValidated = True
    End Sub
    Private Sub txtRepDateTo_Validating(sender As Object, e As CancelEventArgs) Handles txtRepDateTo.Validating

        Dim tmpDateTo As Date
        If Not Date.TryParseExact(Me.txtRepDateTo.Text, "dd-MM-yyyy".ToCharArray, Nothing, Globalization.DateTimeStyles.AdjustToUniversal, tmpDateTo) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtRepDateTo.Focus()
            Exit Sub
        End If

        ' The to date is checked against the current from date, so the from box must already hold
        ' a parseable date here.
        tmpDateTo = Check_DateToValidated(tmpDateTo, Convert.ToDateTime(txtRepDateFrom.Text, DateCulture))
        Me.txtRepDateTo.Text = Format(tmpDateTo, "dd-MM-yyyy")
    End Sub


    ''' <summary>
    ''' Escape and PageDown act from every report box. These keys are handled here, in addition to
    ''' each box's own KeyDown handler, so Escape cancels and PageDown previews the report.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPartyReport.KeyDown, txtCityReport.KeyDown, txtAreaRerpot.KeyDown, txtRoutReport.KeyDown, txtMrReport.KeyDown, txtRepDateTo.KeyDown, txtRepDateFrom.KeyDown, txtItemsReport.KeyDown, txtNumberTo.KeyDown, txtNumberFrom.KeyDown, txtOrderReport.KeyDown, txtFormatReport.KeyDown, txtTotalReport.KeyDown, txtCashCreditReport.KeyDown, txtSelected.KeyDown, txtCompReport.KeyDown, txtRemark.KeyDown, txtRemarkCond.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
        If e.KeyCode = Keys.PageDown Then
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs)
        End If
    End Sub
    Private Sub txtSelected_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelected.KeyDown
        Dim KeyCode As Keys = e.KeyCode
        ' The key is passed on before the Enter test, with "ALL RECORD" and "SELECTED RECORD" as
        ' the allowed values.
        ChangeTextForAll(Me, e.KeyCode, sender, "ALL RECORD,SELECTED RECORD")

        If KeyCode = Keys.Enter Then
            txtRepDateFrom.Focus()
            Exit Sub
        End If

    End Sub
    Private Sub txtRepDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The flag is cleared and focus is moved on, which triggers validation of this box. If
            ' validation was cancelled, Validated never sets the flag, so focus is put back on the
            ' from date.
            dateValidated = False
            txtRepDateTo.Focus()
            If Not dateValidated Then

                txtRepDateFrom.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            txtSelected.Focus()
        End If
    End Sub

    Private Sub txtRepDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The same check as the from date: focus returns to the to date unless its validation
            ' succeeded.
            dateValidated = False
            txtNumberFrom.Focus()
            If Not dateValidated Then
                txtRepDateTo.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtRepDateFrom.Focus()
        End If
    End Sub
    Private Sub txtNumberFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' When the starting number is left empty, the ending number box is skipped, because
            ' Filter builds a range only when both ends are given.
            If txtNumberFrom.Text.ToString().Length > 0 Then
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

        ' The six report layouts are offered here, and the chosen text decides which options the
        ' item and order boxes offer below.
        ChangeTextForAll(Me, KeyCode, Me.txtFormatReport, "Summary,Party Summary,Party Register,Dispatch Summary,Register,Summary with QTY")

        If KeyCode = Keys.Enter Then
            txtCashCreditReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtNumberTo.Focus()
        End If
    End Sub
    Private Sub txtCashCreditReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCashCreditReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        ' Payment type can be "Both", "Cash" or "Credit".
        ChangeTextForAll(Me, KeyCode, Me.txtCashCreditReport, "Both,Cash,Credit")

        If KeyCode = Keys.Enter Then
            txtItemsReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtFormatReport.Focus()
        End If

    End Sub
    Private Sub txtItemReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemsReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        ' When the layout is "Party Summary" or "Party Register", the item box also offers
        ' "Batch"; every other layout offers only "No" and "Yes".
        ChangeTextForAll(Me, KeyCode, Me.txtItemsReport, IIf(txtFormatReport.Text = "Party Summary" Or txtFormatReport.Text = "Party Register", "No,Yes,Batch", "No,Yes"))

        If KeyCode = Keys.Enter Then
            txtOrderReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtCashCreditReport.Focus()
        End If

    End Sub
    Private Sub txtOrderReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOrderReport.KeyDown

        Dim KeyCode As Integer = e.KeyCode

        ' The "COMPANY" sort order is offered only for the "Dispatch Summary" layout.
        If txtFormatReport.Text = "Dispatch Summary" Then
            ChangeTextForAll(Me, KeyCode, Me.txtOrderReport, "Date,Party,Station,Status,COMPANY")
        Else
            ChangeTextForAll(Me, KeyCode, Me.txtOrderReport, "Date,Party,Station,Status")
        End If


        If KeyCode = Keys.Enter Then
            txtTotalReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtItemsReport.Focus()
        End If

    End Sub

    Private Sub txtTotalReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTotalReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        ' The totals option is a plain "No" or "Yes", and Enter moves on to the party filter.
        ChangeTextForAll(Me, KeyCode, Me.txtTotalReport, "No,Yes")

        If KeyCode = Keys.Enter Then
            txtPartyReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtOrderReport.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Follows the same rules as the filter panel's party field. The picker's caller name carries a
    ''' "Report" suffix, and meFocusTo hands it the city box as its next focus target.
    ''' </summary>
    Private Sub txtPartyReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPartyReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        If KeyCode = 13 Then
            If Me.txtPartyReport.Text = "Selected" Then
                If modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "W" Or modMDIStype(mTFind) = "O" Or modMDIStype(mTFind) = "L" Or modMDIStype(mTFind) = "V" Then
                    If setting.Realcust = "Y" Then
                        real = "C6"
                    Else
                        real = "All"
                    End If

                Else
                    If setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                End If


                ShadowForm.Close()
                ShadowForm.Show()
                ledIndex = ledIndex + 1

                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString & "Report"
                newLedgerForm(ledIndex).meFocusTo = txtCityReport
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            Else
                txtCityReport.Focus()
            End If

        End If

        ' Up is handled before ChangeTextForAll, so that call also receives the Up key with the
        ' "All" and "Selected" values.
        If e.KeyCode = Keys.Up Then
            txtTotalReport.Focus()
        End If
        ChangeTextForAll(Me, KeyCode, Me.txtPartyReport, "All,Selected")


    End Sub
    ''' <summary>
    ''' Works like the filter panel's city field, with a "Report" caller name and the area box given
    ''' to the picker as its next focus target.
    ''' </summary>
    Private Sub txtCityReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCityReport.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        If KeyCode = 13 Then
            If Me.txtCityReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString & "Report"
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
        ChangeTextForAll(Me, KeyCode, Me.txtCityReport, "All,Selected")


    End Sub
    ''' <summary>
    ''' Enter on "Selected" opens the area picker for the report; any other value moves on to the
    ''' route box.
    ''' </summary>
    Private Sub txtAreaReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAreaRerpot.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        If KeyCode = 13 Then
            If Me.txtAreaRerpot.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString & "Report"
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
        ChangeTextForAll(Me, KeyCode, Me.txtAreaRerpot, "All,Selected")


    End Sub

#End Region

End Class
