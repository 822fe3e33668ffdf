' This partial form shows a list-report filter screen whose title, default index field and TIN
' field depend on meLoadAs, and it drives keyboard entry across its text boxes. Each filter box
' steps through fixed choices through ChangeTextForAll. When a box shows SELECTED and Enter is
' pressed, this form is disabled and a multiselect list form is opened, aligned on a shadow form
' and given this form's name in meLoadFrom. PageDown runs the preview button handler from any box,
' and Escape closes this form and its shadow and hands focus back to the main form. meLoadAs must
' be set before Load runs, because Load reads it to pick the title.
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The size is fixed and the form is centred across mainwidth; for example, a mainwidth of 1024
    ''' gives Left = (1024 - 540) / 2 = 242. The TIN box stays hidden unless meLoadAs is ledger, and
    ''' any unmatched meLoadAs keeps the designer title and index text.
    ''' </summary>
    Private Sub DailyListReportForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 540
        Me.Height = 470
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50
        txtTin.Visible = False : lblTin.Visible = False

        If meLoadAs = "ledger" Then
            lblTitle.Text = "LEDGER LIST CONTROL"
            txtIndexOn.Text = "NAME"
            txtTin.Visible = True : lblTin.Visible = True
        ElseIf meLoadAs = "salman" Then
            lblTitle.Text = "SALES MAN LIST CONTROL"
            txtIndexOn.Text = "NAME"
        ElseIf meLoadAs = "area" Then
            lblTitle.Text = "AREA LIST CONTROL"
            txtIndexOn.Text = "AREA"
        ElseIf meLoadAs = "rout" Then
            lblTitle.Text = "ROUT LIST CONTROL"
            txtIndexOn.Text = "ROUT"
        ElseIf meLoadAs = "acgroup" Then
            lblTitle.Text = "AC.GROUP LIST CONTROL"
            txtIndexOn.Text = "AC.GROUP"
        End If
    End Sub

    ''' <summary>
    ''' sender is typed Object, so the colour properties are resolved late-bound at run time.
    ''' Sending Home puts the caret at the start of the text.
    ''' </summary>
    Private Sub txtReport_Enter(sender As System.Object, e As System.EventArgs) Handles txtArea.Enter, txtAcGroup.Enter, txtStation.Enter, txtDateFrom.Enter, txtReportType.Enter, txtIndexOn.Enter, txtTin.Enter, txtMr.Enter, txtLedger.Enter, txtRout.Enter
        sender.backColor = Color.Blue : sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    ''' <summary>
    ''' txtDateFrom is left out of this handler because its own Leave handler resets its colours,
    ''' using navy text rather than blue.
    ''' </summary>
    Private Sub txtReport_Leave(sender As Object, e As System.EventArgs) Handles txtArea.Leave, txtAcGroup.Leave, txtStation.Leave, txtReportType.Leave, txtIndexOn.Leave, txtTin.Leave, txtMr.Leave, txtLedger.Leave, txtRout.Leave
        sender.backColor = Color.White : sender.forecolor = Color.Blue
    End Sub

    Private Sub txtDateFrom_Leave(sender As System.Object, e As System.EventArgs) Handles txtDateFrom.Leave
        ' A box whose trimmed text is only the date separators counts as empty, so it is neither
        ' validated nor shifted into the year.
        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) = False Then
                MsgBox("PLEASE FEED A VALID DATE")
                ' Focus goes back to the box after an invalid date, but the colour reset below
                ' still runs.
                txtDateFrom.Focus()
            Else
                ' A date outside the financial year keeps its day and month and takes the year of
                ' the opposite bound. For example, dd-mm before the start becomes dd-mm of the
                ' closing year. A date still outside (two or more years out) is refused.
                If Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
                    SwapDateIntoFinancialYear(txtDateFrom)
                End If
            End If
        End If
        sender.backColor = Color.White : sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Return or Down moves to the next box unless the box reads SELECTED; in that case the box's
    ''' own KeyDown handler opens the picker instead.
    ''' </summary>
    Private Sub txtAll_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMr.KeyDown, txtLedger.KeyDown, txtRout.KeyDown, txtArea.KeyDown, txtStation.KeyDown, txtAcGroup.KeyDown, txtDateFrom.KeyDown, txtReportType.KeyDown, txtIndexOn.KeyDown, txtTin.KeyDown
        If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) And (sender.Text <> "SELECTED") Then
            SendKeys.Send("{Tab}")

        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")

        ElseIf e.KeyCode = Keys.PageDown Then
            ' The click handler is called directly, so the preview runs from any of these boxes
            ' without the button having focus.
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape closes this form and its shadow form, calls loadframe (Load called
            ' unloadframe), then enables and activates the main form and focuses its first button.
            Me.Close()
            ReportShadowForm.Close()
            loadframe()
            mainform.Enabled = True : mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub txtLedger_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLedger.KeyDown
        ' The allowed values are passed as one comma-separated string, here ALL and SELECTED.
        Call ChangeTextForAll(Me, e.KeyCode, txtLedger, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            If txtLedger.Text = "SELECTED" Then
                real = "All"

                ShadowForm.Close() : ShadowForm.Show()
                ' Unlike the other pickers, which reuse a single form object, each ledger pick
                ' increments ledIndex and stores a new ledgerform in the next slot of
                ' newLedgerForm.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                ' saveformload receives the trimmed value of real, which was just set to All.
                newLedgerForm(ledIndex).saveformload(Trim(real))
                ' This form stays disabled while the picker is open.
                newLedgerForm(ledIndex).DGV.Focus() : Me.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtAcGroup_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAcGroup.KeyDown
        Call ChangeTextForAll(Me, e.KeyCode, txtAcGroup, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            If txtAcGroup.Text = "SELECTED" Then
                ' This form is disabled before the account-group picker is shown; the station,
                ' area and route pickers disable it only after focusing their grid.
                Me.Enabled = False
                ShadowForm2.Close() : ShadowForm2.Show()
                AcGroupListSimpleForm.meLoadFrom = Me.Name
                AcGroupListSimpleForm.meLoadAs = "multiselect"
                ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
                AcGroupListSimpleForm.DGV.Focus()
            End If
        End If
    End Sub

    Private Sub txtStation_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtStation.KeyDown
        Call ChangeTextForAll(Me, e.KeyCode, txtStation, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            If txtStation.Text = "SELECTED" Then
                ' Station and salesman pickers share ShadowForm3, while area, route and
                ' account-group pickers share ShadowForm2; each is closed and reshown before
                ' aligning.
                ShadowForm3.Close() : ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus() : Me.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtMr_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMr.KeyDown
        Call ChangeTextForAll(Me, e.KeyCode, txtMr, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            If txtMr.Text = "SELECTED" Then
                Me.Enabled = False
                ShadowForm3.Close() : ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
            End If
        End If
    End Sub

    Private Sub txtArea_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtArea.KeyDown
        Call ChangeTextForAll(Me, e.KeyCode, txtArea, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            If txtArea.Text = "SELECTED" Then
                ShadowForm2.Close() : ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus() : Me.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtRout_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRout.KeyDown
        Call ChangeTextForAll(Me, e.KeyCode, txtRout, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            If txtRout.Text = "SELECTED" Then
                ShadowForm2.Close() : ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus() : Me.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtReportType_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtReportType.KeyDown
        If meLoadAs = "ledger" Then
            ' Ledger reports add LABEL, ENVELOPE and CREDIT LIMIT to the three report types
            ' offered for every other meLoadAs value.
            Call ChangeTextForAll(Me, e.KeyCode, txtReportType, "SIMPLE LIST,PHONE BOOK,ADDRESS BOOK,LABEL,ENVELOPE,CREDIT LIMIT")
        ElseIf meLoadAs <> "ledger" Then
            ' Because this branch tests meLoadAs <> ledger, every non-ledger value, including one
            ' Load did not match, gets the three-type list.
            Call ChangeTextForAll(Me, e.KeyCode, txtReportType, "SIMPLE LIST,PHONE BOOK,ADDRESS BOOK")
        End If
    End Sub

End Class
