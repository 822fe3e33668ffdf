' Handles the keyboard-driven search, row-marking and filter panel of a list form built on the DGV
' grid. Typed characters build an upper-cased prefix in lblSearch; the grid is scanned for rows
' whose mySearchVariable column starts with that prefix, which are highlighted, and the first such
' row becomes current. Plus, minus, asterisk and slash set or clear the "check" column for one row
' or all rows. The filter panel is a chain of text boxes walked with Enter (and back with Up). The
' chain ends in Filter, which reloads the list for the chosen dates and number range, or closes
' the form and returns to its caller when nothing is found.
Partial Public Class FacultyPayrolListForm
    Inherits Form

    ''' <summary>
    ''' JetLoad_KeyPress sees every key first; the rest of this handler then splits keys into search
    ''' keys and mark keys. A minus counts as a mark key only when the current row is checked;
    ''' otherwise it falls into the search branch and is appended to the prefix.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim Ky As Integer = Asc(e.KeyChar)
        JetLoad_KeyPress(Ky, sender, Me)
        ' Control characters and the four mark signs are kept out of the search branch so they
        ' reach the mark blocks below with Ky unchanged.
        If Not (Asc(e.KeyChar) = 16 Or Ky = 43 Or (Ky = 45 And DGV.Item("check", DGV.CurrentRow.Index).Value = True) Or Ky = 42 Or Ky = 47 Or Ky = 19 Or Ky = 1 Or Ky = 22 Or Ky = 5 Or Ky = 4 Or Ky = 12 Or Ky = 20) Then
            ' Enter, Escape and one more control character leave the search text alone.
            If Not (Ky = 13 Or Ky = 27 Or Ky = 6) Then
                Dim D6, D7, R As Integer
                ' Backspace (8) drops the last prefix character; any other key is appended and the
                ' whole prefix upper-cased, e.g. "AB" plus "c" gives "ABC".
                If Ky = 8 Then
                    D6 = Len(lblSearch.Text)
                    If D6 > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left((lblSearch.Text), D6 - 1)
                ElseIf Not (Ky = 27 Or Ky = 13 Or Ky = 18) Then
                    lblSearch.Text = UCase((lblSearch.Text) & Chr(Ky))
                End If
                ' Resets the colour of every row that no longer matches, so highlighting from a
                ' longer or different prefix does not linger.
                For I = 0 To DGV.Rows.Count - 1
                    D7 = Len(Trim(lblSearch.Text))
                    ' Left on the cell value is compared with the upper-cased prefix as it stands,
                    ' so cell text in lower case never matches.
                    If (Microsoft.VisualBasic.Left(DGV.Item(mySearchVariable, I).Value, D7) = Trim(lblSearch.Text) And D7 > 0) = False Then
                        DGV.Rows(I).DefaultCellStyle.ForeColor = colorMybaseTextFore
                    End If
                Next
                ' Only the first matching row (R = 0) becomes selected and current; later matches
                ' are just coloured. With an empty prefix D7 is 0, Left returns "", so row 0
                ' matches and is selected but not recoloured.
                If Not (Ky = 27 Or Ky = 13 Or Ky = 18) Then
                    D7 = Len(Trim(lblSearch.Text))
                    For I = 0 To DGV.Rows.Count - 1
                        If Microsoft.VisualBasic.Left(DGV.Item(mySearchVariable, I).Value, D7) = Trim(lblSearch.Text) And R = 0 Then
                            DGV.Rows(I).Selected = True
                            DGV.CurrentCell = DGV.Rows(I).Cells(mySearchVariable)
                            ' Scrolls so the match sits with up to four rows above it: a match at
                            ' row 10 shows row 6 first, a match at row 3 shows row 0.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(I > 4, I - 4, 0)
                            If D7 > 0 Then DGV.Rows(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            R = 1
                        End If
                        If Microsoft.VisualBasic.Left(DGV.Item(mySearchVariable, I).Value, D7) = Trim(lblSearch.Text) And D7 > 0 = True Then DGV.Rows(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                    Next
                    ' On no match the message is shown and the last typed character is removed, so
                    ' the prefix falls back to the last one that matched.
                    If R <> 1 And D7 > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        D6 = Len(lblSearch.Text)
                        If D6 > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left((lblSearch.Text), D6 - 1)
                    End If
                End If
                ' Zeroing Ky stops a search key from also triggering the mark blocks below.
                Ky = 0
            End If
        End If
        ' plus sign for render on 
        If Ky = 43 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = True
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then

                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        ' minus sign for render off
        If Ky = 45 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then

                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        ' Marks every row; the early exit skips the unselect-all test, which cannot match anyway.
        If Ky = 42 Then  ' astrick sign to select all 
            For I = 0 To DGV.Rows.Count - 1
                DGV.Rows(I).Cells("check").Value = True
            Next
            Exit Sub
        End If

        If Ky = 47 Then  ' forward slash sign to unselect all 
            For I = 0 To DGV.Rows.Count - 1
                DGV.Rows(I).Cells("check").Value = False
            Next

        End If
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' Errors are ignored, so reading the voucher cell when no row is current leaves voucherno
        ' unchanged instead of raising.
        On Error Resume Next
        ' voucherno tracks the voucher of whichever row is current, for use outside this handler.
        voucherno = DGV.Item("voucher", DGV.CurrentRow.Index).Value
    End Sub
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        ' A click anywhere in the grid flips the current row's check mark.
        If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
        Else : DGV.Item("check", DGV.CurrentRow.Index).Value = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the same prefix scan as the key handler against the current lblSearch text, then clears
    ''' the prefix. Unlike the key handler, it does not first reset the colours of rows that do not
    ''' match.
    ''' </summary>
    Public Sub Direct_Search()
        Dim D7 As Integer = Len(Trim(lblSearch.Text))
        Dim R As Integer
        For I = 0 To DGV.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV.Item(mySearchVariable, I).Value, D7) = Trim(lblSearch.Text) And R = 0 Then
                DGV.Rows(I).Selected = True
                DGV.CurrentCell = DGV.Rows(I).Cells(mySearchVariable)
                DGV.FirstDisplayedScrollingRowIndex = IIf(I > 4, I - 4, 0)
                If D7 > 0 Then DGV.Rows(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                R = 1
            End If
            If Microsoft.VisualBasic.Left(DGV.Item(mySearchVariable, I).Value, D7) = Trim(lblSearch.Text) And D7 > 0 = True Then DGV.Rows(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
        Next
        lblSearch.Text = ""
    End Sub
    ' --- Filter Prog
    ' --- Enter
    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtFiltCashCredit.Enter, txtFiltMr.Enter, txtFiltCity.Enter, txtFiltParty.Enter, txtFiltRout.Enter, txtFiltNoTo.Enter, txtFiltNoFrom.Enter, txtFiltArea.Enter, txtFiltDateTo.Enter, txtFiltDateFrom.Enter
        ' Sender is late-bound, so any control wired here only needs BackColor and ForeColor
        ' properties.
        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.White
    End Sub

    ' --- Leave
    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtFiltNoTo.Leave, txtFiltNoFrom.Leave, txtFiltCashCredit.Leave, txtFiltParty.Leave, txtFiltCity.Leave, txtFiltArea.Leave, txtFiltRout.Leave, txtFiltMr.Leave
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

    ' --- KeyDown
    Private Sub txtFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFiltDateTo.KeyDown, txtFiltDateFrom.KeyDown, txtFiltNoTo.KeyDown, txtFiltNoFrom.KeyDown, txtFiltCashCredit.KeyDown, txtFiltParty.KeyDown, txtFiltCity.KeyDown, txtFiltArea.KeyDown, txtFiltRout.KeyDown, txtFiltMr.KeyDown
        ' Up moves focus one field back along the Enter chain. Each test compares the sender's
        ' name, so exactly one fires; the date boxes get a Home key so the caret starts at the
        ' beginning.
        Select Case e.KeyCode
            Case Keys.Up
                If sender.Name = "txtFiltMr" Then txtFiltRout.Focus()
                If sender.Name = "txtFiltRout" Then txtFiltArea.Focus()
                If sender.Name = "txtFiltArea" Then txtFiltCity.Focus()
                If sender.Name = "txtFiltCity" Then txtFiltParty.Focus()
                If sender.Name = "txtFiltParty" Then txtFiltNoTo.Focus()
                If sender.Name = "txtFiltNoTo" Then txtFiltNoFrom.Focus()
                If sender.Name = "txtFiltNoFrom" Then txtFiltDateTo.Focus() : SendKeys.Send("{Home}")
                If sender.Name = "txtFiltDateTo" Then txtFiltDateFrom.Focus() : SendKeys.Send("{Home}")
            ' Escape closes the filter panel without filtering and gives the grid and footer
            ' controls back to the user.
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

    ' --- KeyPress
    Private Sub txtFiltDateFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltDateFrom.KeyPress
        ' Enter clears dateValidated and moves focus on; the focus change is what triggers
        ' validation of this box. If nothing sets dateValidated back to True during that change,
        ' focus returns here so a bad date cannot be left behind.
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
    Private Sub txtFiltDateTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltDateTo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Same check-on-leave pattern as the from-date box, moving on to the number range.
            dateValidated = False
            txtFiltNoFrom.Focus()
            If dateValidated = False Then
                txtFiltDateTo.Focus()
            End If
        End If

    End Sub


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
    Private Sub txtFiltCashCredit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltCashCredit.KeyPress
        Dim ky As Integer = Asc(e.KeyChar)
        ' ChangeTextForAll gets every key, so the field can be set to one of the listed options;
        ' Enter then moves on to the party field.
        ChangeTextForAll(Me, ky, txtFiltCashCredit, "Both,Cash,Credit,Split")
        If ky = 13 Then txtFiltParty.Focus()
    End Sub
    Private Sub txtFiltParty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltParty.KeyPress
        Dim ky As Integer = Asc(e.KeyChar)
        ' Enter on "Selected" opens a multiselect ledger picker instead of moving on. The value
        ' passed to saveformload depends on the caller's modMDIStype entry at mTFind and on
        ' Setting.Realcust.
        If ky = 13 Then
            If txtFiltParty.Text = "Selected" Then
                If modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "W" Or modMDIStype(mTFind) = "O" Or modMDIStype(mTFind) = "L" Or modMDIStype(mTFind) = "V" Then
                    If Not Setting.Realcust = "Y" Then
                        real = "All"
                    Else
                        real = "C6"
                    End If
                Else
                    If Not Setting.Realcust = "Y" Then
                        real = "All"
                    Else
                        real = "D31"
                    End If
                End If
                ShadowForm.Close()
                ShadowForm.Show()
                ' ledIndex is bumped before the new ledger form is stored, so each picker gets its
                ' own slot in newLedgerForm.
                ledIndex += 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                ' This form is disabled while the picker is open.
                Me.Enabled = False
            Else
                txtFiltCity.Focus()
            End If
        End If
        ' Runs after the Enter handling, so the option text is changed only after Enter has acted
        ' on the current value.
        ChangeTextForAll(Me, ky, txtFiltParty, "All,Selected")

    End Sub
    ' On FilterModes

    Private Sub txtFiltCity_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltCity.KeyPress
        Dim ky As Integer = Asc(e.KeyChar)
        If ky = 13 Then
            ' Same pattern as the party field: "Selected" opens the station picker in multiselect
            ' mode, otherwise focus moves to the area field.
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
        ChangeTextForAll(Me, ky, txtFiltCity, "All,Selected")

    End Sub

    Private Sub txtFiltArea_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltArea.KeyPress

        Dim ky As Integer = Asc(e.KeyChar)
        If ky = 13 Then
            ' "Selected" opens the area picker; otherwise focus moves on to the route field.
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
        ChangeTextForAll(Me, ky, txtFiltArea, "All,Selected")

    End Sub

    Private Sub txtFiltRout_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltRout.KeyPress


        Dim ky As Integer = Asc(e.KeyChar)
        If ky = 13 Then
            ' "Selected" opens the route picker; otherwise focus moves on to the field that ends
            ' the chain.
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
        ChangeTextForAll(Me, ky, txtFiltRout, "All,Selected")

    End Sub
    Private Sub txtFiltMr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltMr.KeyPress
        Dim ky As Integer = Asc(e.KeyChar)
        If ky = 13 Then
            ' Last field in the chain: Enter runs Filter unless a salesman selection is requested
            ' first.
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
        ChangeTextForAll(Me, ky, txtFiltMr, "All,Selected")

    End Sub
    ''' <summary>
    ''' Applies the filter panel. The dates are parsed with Convert.ToDateTime, so text that is not
    ''' a date raises here before anything is loaded. The number range is built only when both
    ''' number boxes have text; otherwise filtNoFromTo is empty.
    ''' </summary>
    Public Sub Filter()
        panelFilter.Visible = False
        panelShadow.Visible = False
        DGV.Visible = True
        modDateFrom = Convert.ToDateTime(txtFiltDateFrom.Text)
        modDateTo = Convert.ToDateTime(txtFiltDateTo.Text)
        txtDateFrom.Text = txtFiltDateFrom.Text
        txtDateTo.Text = txtFiltDateTo.Text
        Me.Refresh()
        ' The form stays disabled, with the wait form shown, while load_transactionList and
        ' DesignChart run, and is re-enabled only after both return.
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Loading"
        pleasewaitform.lblMsg2.Text = lblHeading.Text
        pleasewaitform.Refresh()
        If txtFiltNoFrom.Text.Length > 0 And txtFiltNoTo.Text.Length > 0 Then
            filtNoFromTo = GET_FromToNo(txtFiltNoFrom.Text, txtFiltNoTo.Text)
        Else
            filtNoFromTo = String.Empty
        End If
        load_transactionList()
        DesignChart()
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        If DGV.Rows.Count > 0 Then
            panelSearch.Enabled = True
            panelFooterLeft.Enabled = True
            cmbGraphStyle.Enabled = True
            ' On success the last row's entryno cell becomes current.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("entryno")
            DGV.Enabled = True
            DGV.Focus()
        Else
            ' On no rows the form closes itself. mTFind is decremented first, then control goes
            ' back to the pending challan/bill form (reloaded, with focus on its bill or challan
            ' grid per meChallan) or to the main form.
            MsgBox("Record not found")
            If meLoadFrom = "PendingChallanBillForm" Then
                mTFind -= 1
                Me.Close()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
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
    ''' Same colour handling as the filter boxes, applied to the report-option fields.
    ''' </summary>
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtAreaRerpot.Enter, txtCashCreditReport.Enter, txtCityReport.Enter, txtFormatReport.Enter, txtItemsReport.Enter, txtMrReport.Enter, txtNumberFrom.Enter, txtNumberTo.Enter, txtOrderReport.Enter, txtPartyReport.Enter, txtRemark.Enter, txtRemarkCond.Enter, txtRoutReport.Enter, txtTotalReport.Enter, txtRepDateFrom.Enter, txtRepDateTo.Enter
        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.White

    End Sub
    ''' <summary>
    ''' The report date boxes have their own Leave handlers, so they are not listed here.
    ''' </summary>
    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtAreaRerpot.Leave, txtCashCreditReport.Leave, txtCityReport.Leave, txtFormatReport.Leave, txtItemsReport.Leave, txtMrReport.Leave, txtNumberFrom.Leave, txtNumberTo.Leave, txtOrderReport.Leave, txtPartyReport.Leave, txtRemark.Leave, txtRemarkCond.Leave, txtRoutReport.Leave, txtTotalReport.Leave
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

    Private Sub txtRepDateFrom_Validated(sender As Object, e As EventArgs) Handles txtRepDateFrom.Validated
        ' Sets the flag used by the Enter handlers' check-on-leave pattern.
        dateValidated = True
    End Sub


End Class
