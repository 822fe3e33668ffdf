' Keeps a totals label in step with the checked rows of the transaction grid, and runs two
' keyboard-driven panels: a filter panel and a report-options panel. In both panels Enter moves to
' the next box and Up moves back. In the filter panel, Escape closes it without filtering. A
' "Selected" choice in the party, city, area, route or salesman box opens a list form in
' multiselect mode and disables this form. Enter on the last filter box calls Filter, which
' reloads the list and chart, or closes the form when nothing matches. The date boxes share the
' dateValidated flag. Their Enter handlers clear it, move focus so validation runs, and then check
' it to decide whether focus must go back.
Partial Public Class MetreReadingModifyForm
    Inherits Form

    ''' <summary>
    ''' Widens Label4 up to pbReport's left edge, then counts and sums only rows that are checked
    ''' and not cancelled. Val gives 0 for text that is not numeric, so blank cash or final cells
    ''' add nothing.
    ''' </summary>
    Private Sub totals()
        Label4.Width = pbReport.Left - Label4.Left


        Dim TCash As Double = 0
        Dim Tcrd As Double = 0

        Dim SChecked As Double = 0
        For Each row As DataGridViewRow In DGV.Rows
            ' A checked row whose canc cell is "Y" is left out of both the count and the sums. And
            ' does not short-circuit, so both cells are read for every row.
            If row.Cells("check").Value = True And row.Cells("canc").Value <> "Y" Then
                SChecked = SChecked + 1
                TCash = TCash + Val(row.Cells("cash").Value)
                Tcrd = Tcrd + Val(row.Cells("final").Value)
            End If
        Next

        ' The row count covers every grid row, checked or not. Example: two qualifying rows with
        ' cash 100 and 50 and final 0 and 200 add " Sel.:2   Tot.Cash:150   Tot.Credit:200
        ' Total: 350" after the count.
        Label4.Text = "]" & DGV.Rows.Count
        If SChecked > 0 Then
            ' + binds tighter than &, so TCash + Tcrd is added as numbers before being joined to
            ' the text.
            Label4.Text = Label4.Text & " Sel.:" & SChecked & "   Tot.Cash:" & TCash & "   Tot.Credit:" & Tcrd & "   Total: " & TCash + Tcrd
        End If

    End Sub

    ''' <summary>
    ''' One handler highlights whichever filter box gains focus. sender is a late-bound Object, so
    ''' backColor and forecolor are resolved at run time.
    ''' </summary>
    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtFiltDateFrom.Enter, txtFiltDateTo.Enter, txtFiltNoFrom.Enter, txtFiltNoTo.Enter, txtFiltCashCredit.Enter, txtFiltParty.Enter, txtFiltCity.Enter, txtFiltArea.Enter, txtFiltRout.Enter, txtFiltMr.Enter
        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.White
    End Sub
    ''' <summary>
    ''' Restores the filter panel's normal colours. The two date boxes get the same colours from
    ''' their own Leave handlers below.
    ''' </summary>
    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtFiltNoFrom.Leave, txtFiltNoTo.Leave, txtFiltCashCredit.Leave, txtFiltParty.Leave, txtFiltCity.Leave, txtFiltArea.Leave, txtFiltRout.Leave, txtFiltMr.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtFiltDateFrom_Leave(sender As Object, e As EventArgs) Handles txtFiltDateFrom.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtFiltDateTo_Leave(sender As Object, e As EventArgs) Handles txtFiltDateTo.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Up walks backward in a fixed order: Mr, Rout, Area, City, Party, NoTo, NoFrom, DateTo,
    ''' DateFrom. DateFrom has no earlier box, so Up does nothing there.
    ''' </summary>
    Private Sub txtFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFiltDateFrom.KeyDown, txtFiltDateTo.KeyDown, txtFiltNoFrom.KeyDown, txtFiltNoTo.KeyDown, txtFiltCashCredit.KeyDown, txtFiltParty.KeyDown, txtFiltCity.KeyDown, txtFiltArea.KeyDown, txtFiltRout.KeyDown, txtFiltMr.KeyDown
        Select Case e.KeyCode

            Case Keys.Up

                If sender.Name = "txtFiltMr" Then
                    txtFiltRout.Focus()
                ElseIf sender.Name = "txtFiltRout" Then
                    txtFiltArea.Focus()
                ElseIf sender.Name = "txtFiltArea" Then
                    txtFiltCity.Focus()
                ElseIf sender.Name = "txtFiltCity" Then
                    txtFiltParty.Focus()
                ElseIf sender.Name = "txtFiltParty" Then
                    txtFiltNoTo.Focus()
                ElseIf sender.Name = "txtFiltNoTo" Then
                    txtFiltNoFrom.Focus()
                ElseIf sender.Name = "txtFiltNoFrom" Then
                    txtFiltDateTo.Focus()
                    ' Home puts the caret at the start of the date text.
                    SendKeys.Send("{Home}")
                ElseIf sender.Name = "txtFiltDateTo" Then
                    txtFiltDateFrom.Focus()
                    SendKeys.Send("{Home}")
                End If

            ' Escape abandons the filter and re-enables the search panel, footer, graph style and
            ' grid. The grid keeps the rows it already had.
            Case Keys.Escape
                panelSearch.Enabled = True
                panelFooterLeft.Enabled = True
                cmbGraphStyle.Enabled = True
                panelFilter.Visible = False
                panelShadow.Visible = False
                DGV.Enabled = True
                DGV.Focus()

        End Select
    End Sub

    ''' <summary>
    ''' Clearing dateValidated and then moving focus makes DateFrom's Leave and validation run
    ''' during the Focus call. If the flag is still False afterwards, focus goes back to DateFrom.
    ''' Home is sent only when the move succeeded.
    ''' </summary>
    Private Sub txtFiltDateFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltDateFrom.KeyPress
        If Asc(e.KeyChar) = 13 Then
            dateValidated = False
            txtFiltDateTo.Focus()
            If dateValidated = False Then
                txtFiltDateFrom.Focus()
            Else
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flag pattern as DateFrom, with NoFrom as the next box.
    ''' </summary>
    Private Sub txtFiltDateTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltDateTo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            dateValidated = False
            txtFiltNoFrom.Focus()
            If dateValidated = False Then
                txtFiltDateTo.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The number boxes only pass focus on. Their text is checked later in Filter, where both ends
    ''' must be non-empty.
    ''' </summary>
    Private Sub txtFiltNoFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltNoFrom.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtFiltNoTo.Focus()
        End If
    End Sub

    Private Sub txtFiltNoTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltNoTo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtFiltCashCredit.Focus()
        End If
    End Sub

    ''' <summary>
    ''' ChangeTextForAll gets every key with the list of cash/credit choices before Enter is acted
    ''' on. Enter then moves on to the party box.
    ''' </summary>
    Private Sub txtFiltCashCredit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltCashCredit.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltCashCredit, "Both,Cash,Credit,Split")
        If Asc(e.KeyChar) = 13 Then
            txtFiltParty.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Here Enter is handled first and ChangeTextForAll runs afterwards. On Enter, the box's text
    ''' at that moment decides between opening the ledger list and moving on to the city box.
    ''' </summary>
    Private Sub txtFiltParty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltParty.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If txtFiltParty.Text = "Selected" Then
                ' The ledger list's loading argument depends on modMDIStype(mTFind) and
                ' Setting.Realcust. With Realcust "Y", types S, R, W, O, L and V give "C6" and any
                ' other type gives "D31". When Realcust is not "Y", every type gives "All".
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
                ' ShadowForm is closed and shown again before the list form is aligned on it.
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each party selection takes a new slot in the newLedgerForm array, so ledIndex
                ' grows by one each time.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                ' This form stays disabled while the list form is open.
                Me.Enabled = False
            Else
                txtFiltCity.Focus()
            End If
        End If

        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltParty, "All,Selected")
    End Sub

    ''' <summary>
    ''' City, area, route and salesman use single shared list forms, unlike the ledger array. City
    ''' and salesman sit on ShadowForm3; area and route sit on ShadowForm2.
    ''' </summary>
    Private Sub txtFiltCity_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltCity.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If txtFiltCity.Text = "Selected" Then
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

        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltCity, "All,Selected")
    End Sub

    Private Sub txtFiltArea_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltArea.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If txtFiltArea.Text = "Selected" Then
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

        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltArea, "All,Selected")
    End Sub

    Private Sub txtFiltRout_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltRout.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If txtFiltRout.Text = "Selected" Then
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

        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltRout, "All,Selected")
    End Sub

    ''' <summary>
    ''' The salesman box is the last filter field, so Enter on any value other than "Selected"
    ''' applies the filter.
    ''' </summary>
    Private Sub txtFiltMr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltMr.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If txtFiltMr.Text = "Selected" Then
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

        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltMr, "All,Selected")
    End Sub

    ''' <summary>
    ''' Convert.ToDateTime with DateCulture throws on date text it cannot read, so the filter dates
    ''' must already hold valid text. The parsed dates go to modDateFrom and modDateTo, and the text
    ''' is copied into the main date boxes.
    ''' </summary>
    Public Sub Filter()
        panelFilter.Visible = False
        panelShadow.Visible = False
        DGV.Visible = True

        modDateFrom = Convert.ToDateTime(txtFiltDateFrom.Text, DateCulture)
        modDateTo = Convert.ToDateTime(txtFiltDateTo.Text, DateCulture)
        txtDateFrom.Text = txtFiltDateFrom.Text
        txtDateTo.Text = txtFiltDateTo.Text

        ' Refresh repaints the form with the filter panel hidden before it is disabled and the
        ' wait form is shown over it.
        Me.Refresh()

        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Loading"
        pleasewaitform.lblMsg2.Text = lblHeading.Text
        pleasewaitform.Refresh()


        ' A number range is built only when both ends are filled in. If either is blank,
        ' filtNoFromTo is cleared.
        If txtFiltNoFrom.Text.Length > 0 And txtFiltNoTo.Text.Length > 0 Then
            filtNoFromTo = GET_FromToNo(txtFiltNoFrom.Text, txtFiltNoTo.Text)
        Else
            filtNoFromTo = String.Empty
        End If
        ' The list and chart are rebuilt only after the dates and filtNoFromTo have been set
        ' above.
        load_transactionList()

        DesignChart()


        pleasewaitform.Close()
        WaitShadow.Close()

        ' The form is re-enabled after the wait form closes.
        Me.Enabled = True
        ' With results, the current cell moves to the lname cell of the last row. With none,
        ' mTFind is lowered by one, this form closes and control returns to its opener.
        If DGV.Rows.Count > 0 Then
            panelSearch.Enabled = True
            panelFooterLeft.Enabled = True
            cmbGraphStyle.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
            DGV.Enabled = True
            DGV.Focus()

        Else
            MsgBox("Record not found")
            ' When opened from PendingChallanBillForm, the opener at pcbIndex is re-enabled, its
            ' pending bills are reloaded and focus goes to the bill grid or, if meChallan is True,
            ' to the challan grid.
            If meLoadFrom = "PendingChallanBillForm" Then
                mTFind = mTFind - 1
                Me.Close()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                If meChallan = False Then
                    newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                Else
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                End If
            Else
                mTFind = mTFind - 1
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The report panel uses the same highlight colours as the filter panel. Its Leave colour is
    ''' Honeydew rather than AntiqueWhite.
    ''' </summary>
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtSelected.Enter, txtRepDateFrom.Enter, txtRepDateTo.Enter, txtNumberFrom.Enter, txtNumberTo.Enter, txtFormatReport.Enter, txtCashCreditReport.Enter, txtItemsReport.Enter, txtTotalReport.Enter, txtOrderReport.Enter, txtMrReport.Enter, txtCityReport.Enter, txtPartyReport.Enter, txtRoutReport.Enter, txtAreaRerpot.Enter, txtRemark.Enter, txtRemarkCond.Enter, txtCompReport.Enter
        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.White
    End Sub

    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtSelected.Leave, txtNumberFrom.Leave, txtNumberTo.Leave, txtFormatReport.Leave, txtCashCreditReport.Leave, txtItemsReport.Leave, txtTotalReport.Leave, txtOrderReport.Leave, txtMrReport.Leave, txtCityReport.Leave, txtPartyReport.Leave, txtRoutReport.Leave, txtAreaRerpot.Leave, txtRemark.Leave, txtRemarkCond.Leave, txtCompReport.Leave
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
    ''' Setting dateValidated here is what lets the Enter handlers for the report dates keep focus
    ''' on the next box.
    ''' </summary>
    Private Sub txtRepDateFrom_Validated(sender As Object, e As EventArgs) Handles txtRepDateFrom.Validated
        dateValidated = True
    End Sub
    ''' <summary>
    ''' The text must match dd-MM-yyyy. When it does not, e.Cancel keeps focus in the box and
    ''' Validated does not run, so dateValidated stays False.
    ''' </summary>
    Private Sub txtRepDateFrom_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtRepDateFrom.Validating
        Dim dt As DateTime
        If Not DateTime.TryParseExact(txtRepDateFrom.Text, "dd-MM-yyyy".ToCharArray(), Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtRepDateFrom.Focus()
        Else
            ' After Check_DateFromValidated adjusts the parsed date, the text is rewritten as
            ' dd-MM-yyyy. If From is then later than To, To is set equal to From: a From of day 15
            ' and a To of day 10 in the same month leave both on day 15.
            dt = Check_DateFromValidated(dt)
            txtRepDateFrom.Text = Format(dt, "dd-MM-yyyy")

            If Convert.ToDateTime(txtRepDateFrom.Text, DateCulture) > Convert.ToDateTime(txtRepDateTo.Text, DateCulture) Then
                txtRepDateTo.Text = txtRepDateFrom.Text
            End If
        End If
    End Sub

    Private Sub txtRepDateTo_Validated(sender As Object, e As EventArgs) Handles txtRepDateTo.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Uses the same parse rule as the From date. Check_DateToValidated also receives the current
    ''' From date, so To is adjusted relative to it.
    ''' </summary>
    Private Sub txtRepDateTo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtRepDateTo.Validating
        Dim dt As DateTime
        If Not DateTime.TryParseExact(txtRepDateTo.Text, "dd-MM-yyyy".ToCharArray(), Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtRepDateTo.Focus()
        Else
            dt = Check_DateToValidated(dt, Convert.ToDateTime(txtRepDateFrom.Text, DateCulture))
            txtRepDateTo.Text = Format(dt, "dd-MM-yyyy")
        End If

    End Sub
    ''' <summary>
    ''' This shared handler runs together with each box's own KeyDown handler. Escape acts as the
    ''' cancel button, and Page Down (Keys.Next) acts as the preview button.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelected.KeyDown, txtRepDateFrom.KeyDown, txtRepDateTo.KeyDown, txtNumberFrom.KeyDown, txtNumberTo.KeyDown, txtFormatReport.KeyDown, txtCashCreditReport.KeyDown, txtItemsReport.KeyDown, txtTotalReport.KeyDown, txtOrderReport.KeyDown, txtMrReport.KeyDown, txtCityReport.KeyDown, txtPartyReport.KeyDown, txtRoutReport.KeyDown, txtAreaRerpot.KeyDown, txtRemark.KeyDown, txtRemarkCond.KeyDown, txtCompReport.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If

        If e.KeyCode = Keys.Next Then
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Every key goes to ChangeTextForAll with the two record-scope choices. Enter leads to the
    ''' From date.
    ''' </summary>
    Private Sub txtSelected_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelected.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "ALL RECORD,SELECTED RECORD")
        If e.KeyCode = Keys.Enter Then
            txtRepDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Uses the dateValidated pattern: clear the flag, move to the To date, and return to the From
    ''' date if validation did not succeed.
    ''' </summary>
    Private Sub txtRepDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            dateValidated = False
            txtRepDateTo.Focus()
            If dateValidated = False Then
                txtRepDateFrom.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            txtSelected.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, with NumberFrom as the next box.
    ''' </summary>
    Private Sub txtRepDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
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

    ''' <summary>
    ''' An empty NumberFrom skips NumberTo and jumps straight to the format box, so a To number is
    ''' only asked for when a From number exists.
    ''' </summary>
    Private Sub txtNumberFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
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

    ''' <summary>
    ''' Seven report formats are offered. Up goes back to NumberTo even when NumberFrom was left
    ''' empty and NumberTo was skipped.
    ''' </summary>
    Private Sub txtFormatReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormatReport.KeyDown

        ChangeTextForAll(Me, e.KeyCode, txtFormatReport, "Summary,Party Summary,Party Register,Dispatch Summary,Register,Summary with QTY,Bill-Group-Product Wise")
        If e.KeyCode = Keys.Enter Then
            txtCashCreditReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtNumberTo.Focus()
        End If
    End Sub


    ''' <summary>
    ''' The report offers three payment choices; unlike the filter box, there is no "Split".
    ''' </summary>
    Private Sub txtCashCreditReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCashCreditReport.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtCashCreditReport, "Both,Cash,Credit")

        If e.KeyCode = Keys.Enter Then
            txtItemsReport.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            txtFormatReport.Focus()
        End If
    End Sub

End Class
