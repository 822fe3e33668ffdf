' Handles keys and focus on the secondary sales report screen. The date boxes pull a date outside
' the financial year back into it, Enter and Up walk the boxes in order, and the option boxes
' cycle fixed choices through setupmodule.ChangeTextForAll. Every text box named here is also
' wired to txtREPORT_KeyDown for Escape and PageDown, so one keystroke can run two handlers. A
' pick box set to "Selected" opens a multi-select list and disables this form until the list hands
' back its codes. Preview runs Report with "view", and Cancel closes the screen and returns
' control to mainform.
Partial Public Class SecondarySalesReportForm

    ''' <summary>As txtDateFrom_Leave: a date outside the financial year takes that year's other end.</summary>
    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        ' Invalid text keeps the focus here, but the handler does not return, so the colours below
        ' are still applied.
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Then
            ' The first five characters (the "dd-MM-" part of dd-MM-yyyy text) are kept and only
            ' the year is replaced. A day and month that fall before the start of the financial
            ' year are taken to belong to its later calendar year.
            txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & DateAndTime.Year(financialyearto)
        ElseIf Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            ' This is the mirror case: a date past the end of the financial year is moved to the
            ' year in which the financial year starts.
            txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & DateAndTime.Year(financialyearfrom)
        End If
        ' sender is typed Object, so these property sets are late-bound and work on whichever box
        ' raised Leave.
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>Escape leaves as Cancel does; PageDown previews, from any box (as DailyDayMonthBillWiseReportForm).</summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtNumberFrom.KeyDown, txtNumberTo.KeyDown, txtReportFor.KeyDown,
                txtOther.KeyDown, txtFormatReport.KeyDown, txtCashCreditReport.KeyDown, txtItemsReport.KeyDown, txtOrderReport.KeyDown,
                txtTotalReport.KeyDown, txtPartyReport.KeyDown, txtCityReport.KeyDown, txtAreaRerpot.KeyDown, txtRoutReport.KeyDown,
                txtMrReport.KeyDown, txtCompany.KeyDown
        ' This runs alongside each box's own KeyDown handler. Escape closes the form through the
        ' Cancel path, so mainform is re-enabled the same way as a button click.
        If e.KeyCode = Keys.Escape Then btnCancelReort_Click(btnCancelReort, New System.EventArgs())
        ' Report clears every pick filter back to "All" when it finishes.
        If e.KeyCode = Keys.PageDown Then btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
    End Sub

    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then txtDateTo.Focus()
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtNumberFrom.Focus()
        If e.KeyCode = Keys.Up Then txtDateFrom.Focus()
    End Sub

    ''' <summary>An empty bill-from number skips the bill-to box.</summary>
    Private Sub txtNumberFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' A filled bill-from number goes to the bill-to box. An empty one skips it, because
            ' Report ignores a bill-to value when bill-from is empty.
            If txtNumberFrom.Text.Length > 0 Then txtNumberTo.Focus() Else txtReportFor.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtDateTo.Focus()
    End Sub

    Private Sub txtNumberTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumberTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtReportFor.Focus()
        If e.KeyCode = Keys.Up Then txtNumberFrom.Focus()
    End Sub

    ''' <summary>
    ''' The option boxes step through their choices (ChangeTextForAll) and Enter moves to the next
    ''' box in the tab order.
    ''' </summary>
    Private Sub txtOption_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles txtReportFor.KeyDown, txtOther.KeyDown, txtFormatReport.KeyDown, txtCashCreditReport.KeyDown, txtItemsReport.KeyDown,
                txtOrderReport.KeyDown, txtTotalReport.KeyDown
        ' e.KeyCode is passed on, not a character code, so ChangeTextForAll and the Enter check
        ' compare against Keys values.
        Dim keyascii As Integer = e.KeyCode
        Dim box As TextBox = CType(sender, TextBox)
        ' Each box gets its own comma-separated list. txtTotalReport is the only handled box that
        ' matches no test, so it falls through to "No,Yes".
        Dim choices As String = If(box Is txtReportFor, "SALE - S/R - S/W,SALE - S/R,SALE,SALE RETURN,S/R SCRAPE WASTE,REPLACEMENT,ALL",
                                If(box Is txtOther, "NO,YES",
                                If(box Is txtFormatReport, "Summary,Dispatch Summary,Register,Tax Register",
                                If(box Is txtCashCreditReport, "Both,Cash,Credit",
                                If(box Is txtItemsReport, "No,Yes,Total Qty",
                                If(box Is txtOrderReport, "Date,Party,Station,Status", "No,Yes"))))))
        setupmodule.ChangeTextForAll(Me, keyascii, box, choices)
        ' SelectNextControl goes forward in tab order and wraps around, so the option boxes must
        ' sit in the intended tab sequence.
        If keyascii = Keys.Enter Then Me.SelectNextControl(box, True, True, True, True)
        ' Up is the reverse step, to the previous control in tab order.
        If e.KeyCode = Keys.Up Then Me.SelectNextControl(box, False, True, True, True)
    End Sub

    ''' <summary>
    ''' Enter on "Selected" opens the list to pick from (each returns its codes to this form and
    ''' moves on); on "All" the cursor moves on. The choice is applied after the Enter check, as
    ''' the sibling report forms do.
    ''' </summary>
    Private Sub txtPick_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles txtPartyReport.KeyDown, txtCityReport.KeyDown, txtAreaRerpot.KeyDown, txtRoutReport.KeyDown, txtMrReport.KeyDown, txtCompany.KeyDown
        Dim keyascii As Integer = e.KeyCode
        Dim box As TextBox = CType(sender, TextBox)
        ' The text is checked before ChangeTextForAll runs at the end, so Enter acts on the value
        ' the box held when the key was pressed.
        If keyascii = Keys.Enter Then
            If box.Text = "Selected" Then
                If box Is txtPartyReport Then
                    ' The party list loads with "C6" when Setting.Realcust is "Y", otherwise with
                    ' "All", through saveformload below.
                    real = If(Setting.Realcust = "Y", "C6", "All")
                    ShadowForm.Close() : ShadowForm.Show()
                    ' Each party list gets a new slot in newLedgerForm, and ledIndex is advanced
                    ' first so it points at that slot.
                    ledIndex = ledIndex + 1 : newLedgerForm(ledIndex) = New ledgerform
                    newLedgerForm(ledIndex).meLoadAs = "multiselect"
                    newLedgerForm(ledIndex).meLoadFrom = Me.Name
                    newLedgerForm(ledIndex).meFocusTo = txtCityReport
                    ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                    newLedgerForm(ledIndex).saveformload(Trim(real))
                    newLedgerForm(ledIndex).DGV.Focus()
                ElseIf box Is txtCityReport Then
                    ShadowForm3.Close() : ShadowForm3.Show() : StationForm.meLoadAs = "multiselect"
                    StationForm.meLoadFrom = Me.Name : StationForm.meFocusTo = txtAreaRerpot
                    ShadowForm3.ShadoAlign(StationForm) : StationForm.DGV.Focus()
                ElseIf box Is txtAreaRerpot Then
                    ShadowForm2.Close() : ShadowForm2.Show() : AreaListForm.meLoadAs = "multiselect"
                    AreaListForm.meLoadFrom = Me.Name : ShadowForm2.ShadoAlign(AreaListForm)
                    AreaListForm.DGV.Focus()
                ElseIf box Is txtRoutReport Then
                    ShadowForm2.Close() : ShadowForm2.Show() : RouteListForm.meLoadAs = "multiselect"
                    RouteListForm.meLoadFrom = Me.Name : ShadowForm2.ShadoAlign(RouteListForm)
                    RouteListForm.DGV.Focus()
                ElseIf box Is txtMrReport Then
                    ShadowForm3.Close() : ShadowForm3.Show() : SalesManForm.meLoadAs = "multiselect"
                    SalesManForm.meLoadFrom = Me.Name : ShadowForm3.ShadoAlign(SalesManForm)
                    SalesManForm.DGV.Focus()
                Else
                    ShadowForm2.Close() : ShadowForm2.Show()
                    ItemGroupListForm.loadFor = "selectgroup"
                    ItemGroupListForm.meCallFrom = Me.Name
                    ShadowForm2.ShadoAlign(ItemGroupListForm)
                    ItemGroupListForm.DGV.Focus()
                End If
                ' The form stays disabled while the list is open. Whatever re-enables it lies
                ' outside this handler.
                Me.Enabled = False
            ElseIf box Is txtCompany Then
                ' txtCompany is the last filter, so "All" there goes straight to Preview instead
                ' of the next control.
                btnPreviewReport.Focus()
            Else
                Me.SelectNextControl(box, True, True, True, True)
            End If
        End If
        If e.KeyCode = Keys.Up Then Me.SelectNextControl(box, False, True, True, True)
        ' The pick boxes cycle between only "All" and "Selected".
        setupmodule.ChangeTextForAll(Me, keyascii, box, "All,Selected")
    End Sub

    Private Sub btnReport_Enter(sender As Object, e As EventArgs) Handles btnCancelReort.Enter, btnPreviewReport.Enter
        ' Focused buttons show white on blue, and Leave below restores blue on white.
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub btnReport_Leave(sender As Object, e As EventArgs) Handles btnCancelReort.Leave, btnPreviewReport.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>The bill-wise report, previewed (MultiSeriesForm has no return to this form, so no series are asked).</summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        ' print is a field. Report moves focus back to the date box only for "print", so a preview
        ' leaves focus where it was.
        print = "view"
        Report(print)
    End Sub

    ''' <summary>The main form was disabled while this screen was open.</summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        ' The form and the report shadow are closed before mainform is re-enabled, activated and
        ' has its first button focused.
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

End Class
