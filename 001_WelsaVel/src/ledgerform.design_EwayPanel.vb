' Builds the ledger list's filter menu and handles its keys. design_EwayPanel creates a panel and
' a two-column grid of lettered choices centred on the form, puts the shadow panel under it and
' disables the list grid DGV while the menu is up. eDGV_KeyDown closes the menu on Escape or
' Enter. On Enter, A to D open a multiselect picker inside a shadow form and disable the whole
' form, while E empties four filter lists and reloads the list in place. Both methods share
' ePanel, eDGV, panelShadow and DGV.
Partial Friend Class ledgerform
    Inherits System.Windows.Forms.Form

    ' F8 filter panel of the ledger list: A city, B area, C route, D salesman (when asked for), E clear.
    ' The pickers write their choice to MyLedgerFilterClass and reload the list (saveformload).
    Public Sub design_EwayPanel()
        'add panel control
        ePanel = New Panel
        ePanel.Parent = Me
        ePanel.Width = 350
        ePanel.Height = 250
        ' Centring uses the form's full size: a form 800 wide gives a left of (800 - 350) / 2 =
        ' 225.
        ePanel.Left = (Me.Width - ePanel.Width) / 2
        ePanel.Top = (Me.Height - ePanel.Height) / 2
        ePanel.BorderStyle = BorderStyle.FixedSingle
        ePanel.BackColor = Color.White

        eDGV = New DataGridView
        eDGV.Parent = ePanel
        eDGV.Width = ePanel.Width - 20
        eDGV.Height = ePanel.Height - 20
        eDGV.Left = 10
        eDGV.Top = 10
        eDGV.RowTemplate.Height = 40
        FormatDataGridView(eDGV, StyleGrid.Regular, ePanel.BackColor, "Calibri", Color.Black, Color.Black, Color.White, 8)
        eDGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(ePanel.BackColor.R - 10, ePanel.BackColor.G + 10, ePanel.BackColor.B - 10))
        eDGV.Columns.Add("cmd", "")
        eDGV.Columns("cmd").Width = 50
        eDGV.Columns("cmd").Visible = True
        eDGV.Columns.Add("desc", "")
        ' The description column takes what the 50-wide letter column leaves: the grid is 350 - 20
        ' = 330 wide, so this column is 280.
        eDGV.Columns("desc").Width = eDGV.Width - 50
        eDGV.Columns("desc").Visible = True

        Dim dgvr As DataGridViewRow
        eDGV.Rows.Add()
        dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
        dgvr.Cells("cmd").Value = "A."
        dgvr.Cells("desc").Value = "City"

        eDGV.Rows.Add()
        dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
        dgvr.Cells("cmd").Value = "B."
        dgvr.Cells("desc").Value = "Area"

        eDGV.Rows.Add()
        dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
        dgvr.Cells("cmd").Value = "C."
        dgvr.Cells("desc").Value = "Rout"

        ' The salesman row exists only when salesmen are asked for, so the menu has four or five
        ' rows.
        If Setting.AskSalesman = "Y" Then
            eDGV.Rows.Add()
            dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
            dgvr.Cells("cmd").Value = "D."
            dgvr.Cells("desc").Value = Setting.SalManHeading
        End If

        eDGV.Rows.Add()
        dgvr = eDGV.Rows(eDGV.Rows.Count - 1)
        dgvr.Cells("cmd").Value = "E."
        dgvr.Cells("desc").Value = "Clear All Filter"
        dgvr.Cells("desc").Style.ForeColor = Color.Red

        panelShadow.Visible = True
        panelShadow.Width = ePanel.Width
        panelShadow.Height = ePanel.Height
        panelShadow.Left = ePanel.Left + 15
        panelShadow.Top = ePanel.Top + 15
        ePanel.BringToFront()
        ePanel.Visible = True
        eDGV.Visible = True
        AddHandler eDGV.KeyDown, AddressOf eDGV_KeyDown

        ' Keys now go to the menu. Escape and E turn the list back on; A to D leave it off and
        ' disable the form instead.
        DGV.Enabled = False
    End Sub
    ''' <summary>
    ''' Escape only hides the menu and its shadow; ePanel and eDGV stay on the form.
    ''' </summary>
    Private Sub eDGV_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            ePanel.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ' The choice is read by its letter, not its row index, so a missing D row does not
            ' change what E does.
            Dim cmd As String = Mid(eDGV.Item("cmd", eDGV.CurrentRow.Index).Value, 1, 1)
            ePanel.Visible = False
            panelShadow.Visible = False
            If cmd = "A" Then
                lindex = DGV.CurrentRow.Index
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                ' Closing before showing reopens the shadow form even if one is already shown.
                ShadowForm3.Close()
                ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            ElseIf cmd = "B" Then
                lindex = DGV.CurrentRow.Index
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            ElseIf cmd = "C" Then
                lindex = DGV.CurrentRow.Index
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            ElseIf cmd = "D" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadFrom = Me.Name
                SalesManForm.meLoadAs = "multiselect"
                ShadowForm3.ShadoAlign(SalesManForm)
                ' The salesman picker's search text is emptied and its search run before it gets
                ' focus.
                SalesManForm.lblSearch.Text = String.Empty
                SalesManForm.DirectSerch()
                SalesManForm.DGV.Focus()
                Me.Enabled = False
            ElseIf cmd = "E" Then
                ' The account-group list and BalanceOnly are not cleared here, so those filters
                ' still apply after the reload.
                MyLedgerFilterClass.CityCodeList = String.Empty
                MyLedgerFilterClass.AreaCodeList = String.Empty
                MyLedgerFilterClass.RoutCodeList = String.Empty
                MyLedgerFilterClass.SalManCodeList = String.Empty
                saveformload(real)
                DGV.Enabled = True
                DGV.Focus()
            End If
            ' Any Enter is marked handled, even when no branch matched, so the grid does not move
            ' its own cursor to the next row.
            e.Handled = True
        End If
    End Sub
End Class
