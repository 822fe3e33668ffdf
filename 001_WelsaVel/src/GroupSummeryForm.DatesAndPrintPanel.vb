' Drives two overlay panels on the group summary form. The period panel collects a dd-MM-yyyy date
' range and opens a monthly single-ledger form for the current row. The print panel collects
' report options and calls Report_DateWise in "view", "print" or "excel" mode. Shadow sizes
' panelShadow to the panel being opened and places it behind that panel. Each close path hides
' both panels, then re-enables and focuses a grid chosen by myPos. The date boxes' Validating
' handlers pull dates into the financial year. Their Validated handlers set dateValidated, which
' the Return-key handlers read to decide where focus goes next.
Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

#Region "Monthly And Single Ledger Displaying Code Part"
    ''' <summary>
    ''' Builds a new singleledgerform in the next slot of newSingleLedgerDisplayForm and loads
    ''' monthly vouchers for the party in DGV's current row. The form is shown only if that load
    ''' produced rows. Otherwise it is closed and the slot is given back.
    ''' </summary>
    Private Sub btnMonthly_Click(sender As Object, e As EventArgs) Handles btnMonthly.Click
        Try
            ' The index is advanced before the form is created, so slIndex always points at the
            ' newest open ledger form.
            slIndex += 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = Me.Name
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            ' The child form is given whichever grid is visible now, as the control to hand focus
            ' back to.
            If DGV_Trial.Visible = True Then
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV_Trial
            Else

                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV
            End If
            newSingleLedgerDisplayForm(slIndex).meDate_Month = "monthly"
            ' The dates are written to singleledgerform.myFromDate and myToDate through the type
            ' name, not through the new instance. If parsing fails, TryParseExact sets the date to
            ' DateTime.MinValue.
            DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, singleledgerform.myFromDate)
            DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, singleledgerform.myToDate)
            ' Party code and group name always come from DGV's current row, even when DGV_Trial is
            ' the grid on show.
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV.Item("ordno", DGV.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV.Item("glname", DGV.CurrentRow.Index).Value)
            ' Loading happens before Show so the row count below can decide whether the form is
            ' displayed at all.
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_Monthly()
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                ' This form stays disabled while the ledger form is on screen.
                Me.Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                ' Rolling the index back means the next click reuses the same slot instead of
                ' leaving a gap for the closed form.
                slIndex -= 1
                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                If myPos = "ledger" Then
                    DGV.Enabled = True
                    DGV.Focus()
                Else
                    DGV_Trial.Enabled = True
                    DGV_Trial.Focus()
                End If
            End If
        Catch ex As Exception
            ' Any failure, including a missing current row in DGV, is shown as the full exception
            ' text.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the period panel and gives focus back to DGV when myPos is "ledger", and to DGV_Trial
    ''' otherwise.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        If myPos = "ledger" Then
            DGV.Enabled = True
            DGV.Focus()
        Else
            DGV_Trial.Enabled = True
            DGV_Trial.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Highlights whichever date box gets focus. When DGV is disabled, a Home keypress moves the
    ''' caret to the start of the text.
    ''' </summary>
    Private Sub txtDate_Enter(sender As Object, e As EventArgs) Handles txtDateTo.Enter, txtDateFrom.Enter
        sender.BackColor = myColor.colorMybaseSelectedBack
        sender.ForeColor = myColor.colorMybaseSelectedFore
        If DGV.Enabled = False Then
            SendKeys.Send("{Home}")
        End If
    End Sub

    Private Sub txtDate_Leave(sender As Object, e As EventArgs) Handles txtDateTo.Leave, txtDateFrom.Leave
        sender.BackColor = myColor.colorMybaseBack
        sender.ForeColor = myColor.colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Escape closes the period panel. Return moves on to the To date, and Up moves back with
    ''' Shift+Tab.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            If myPos = "ledger" Then
                DGV.Enabled = True
                DGV.Focus()
            Else
                DGV_Trial.Enabled = True
                DGV_Trial.Focus()
            End If
        ElseIf e.KeyCode = Keys.Return Then
            ' Moving focus to txtDateTo first fires txtDateFrom's Validating and Validated events.
            ' That is why dateValidated reflects this attempt by the time it is tested. If
            ' validation was cancelled, focus is put back on txtDateFrom.
            txtDateTo.Focus()
            If dateValidated Then
                txtDateTo.Focus()
                ' The flag is cleared here so the To box's own validation sets it again.
                dateValidated = False
            Else
                txtDateFrom.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the From box. Return tries to move on to btnLedger and falls back to txtDateTo when
    ''' dateValidated is not set.
    ''' </summary>
    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            If myPos = "ledger" Then
                DGV.Enabled = True
                DGV.Focus()
            Else
                DGV_Trial.Enabled = True
                DGV_Trial.Focus()
            End If
        ElseIf e.KeyCode = Keys.Return Then
            ' As with the From box, this focus change runs txtDateTo's validation before
            ' dateValidated is read.
            btnLedger.Focus()
            If dateValidated = True Then
                btnLedger.Focus()
            Else
                txtDateTo.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub btnAccept_Enter(sender As Object, e As EventArgs) Handles btnMonthly.Enter, btnCancel.Enter, btnLedger.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnAccept_Leave(sender As Object, e As EventArgs) Handles btnMonthly.Leave, btnCancel.Leave, btnLedger.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Escape on any period-panel button does the same as clicking Cancel.
    ''' </summary>
    Private Sub btnSelect_KeyDown(sender As Object, e As KeyEventArgs) Handles btnMonthly.KeyDown, btnCancel.KeyDown, btnLedger.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' A picked date is written into the text box in the same dd-MM-yyyy form that the validators
    ''' and btnMonthly_Click parse.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        txtDateTo.Text = Format(DateTimePicker2.Value, "dd-MM-yyyy")
        btnLedger.Focus()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDateFrom.Text = Format(DateTimePicker1.Value, "dd-MM-yyyy")
        txtDateTo.Focus()
    End Sub

    ''' <summary>
    ''' Rejects text that IsDate cannot read, then pulls the date into the financial-year range by
    ''' replacing its year.
    ''' </summary>
    Private Sub txtDateFrom_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
        Else
            Dim tmpDate As DateTime
            ' If the text passes IsDate but not the exact dd-MM-yyyy pattern, tmpDate becomes
            ' DateTime.MinValue. That value falls below financialyearfrom, so the loop below still
            ' runs.
            DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, tmpDate)
            ' Each pass rebuilds the text from its first five characters plus the year of the
            ' opposite bound, then reparses it. A date before the start takes the end's year, and
            ' a date after the end takes the start's year. A failed reparse shows the message,
            ' cancels validation and leaves the loop.
            While Not (tmpDate >= financialyearfrom And tmpDate <= financialyearto)
                If tmpDate < financialyearfrom Then
                    txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearto)
                ElseIf tmpDate > financialyearto Then
                    txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearfrom)
                End If
                If Not DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, tmpDate) Then
                    MsgBox("PLEASE FEED A VALID DATE")
                    e.Cancel = True
                    Exit While
                End If
            End While
        End If
    End Sub
    ''' <summary>
    ''' Runs only when Validating was not cancelled, which lets the Return handler tell a good date
    ''' from a rejected one.
    ''' </summary>
    Private Sub txtDateFrom_Validated(sender As Object, e As EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Same year-folding rule as txtDateFrom_Validating, applied to the To date.
    ''' </summary>
    Private Sub txtDateTo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
        Else
            Dim tmpDate As DateTime
            DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, tmpDate)
            While Not (tmpDate >= financialyearfrom And tmpDate <= financialyearto)
                If tmpDate < financialyearfrom Then
                    txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearto)
                ElseIf tmpDate > financialyearto Then
                    txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearfrom)
                End If
                If Not DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, tmpDate) Then
                    MsgBox("PLEASE FEED A VALID DATE")
                    e.Cancel = True
                    Exit While
                End If

            End While
        End If
    End Sub
    ''' <summary>
    ''' Sets the same shared flag as the From box, so either box's success satisfies the next Return
    ''' check.
    ''' </summary>
    Private Sub txtDateTo_Validated(sender As Object, e As EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub

#End Region

#Region "Trial Balance Printing Code"
    ''' <summary>
    ''' Gives panelShadow the size of the chosen panel and places it 15 pixels right and 15 pixels
    ''' down from that panel. BringToFront keeps the panel above its shadow. Any tp other than
    ''' "select" or "print" changes nothing.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "select" Then
            panelShadow.Width = panelSelectPeriod.Width
            panelShadow.Height = panelSelectPeriod.Height
            panelShadow.Left = panelSelectPeriod.Left + 15
            panelShadow.Top = panelSelectPeriod.Top + 15
            panelShadow.Visible = True
            panelSelectPeriod.Visible = True
            panelSelectPeriod.BringToFront()
        ElseIf tp = "print" Then
            panelShadow.Width = panelPrintControl.Width
            panelShadow.Height = panelPrintControl.Height
            panelShadow.Left = panelPrintControl.Left + 15
            panelShadow.Top = panelPrintControl.Top + 15
            panelShadow.Visible = True
            panelPrintControl.Visible = True
            panelPrintControl.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Here myPos "group" means DGV_Trial is the grid locked while the print panel is open, and any
    ''' other value means DGV is locked.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        If myPos = "group" Then
            DGV_Trial.Enabled = False
        Else
            DGV.Enabled = False
        End If
        Shadow("print")
        txtPrintFormat.Focus()
    End Sub

    ''' <summary>
    ''' Highlights the print-panel button that has focus, and btnCancel_Leave restores its normal
    ''' colours.
    ''' </summary>
    Private Sub btnPrint_Enter(sender As Object, e As EventArgs) Handles btnExcel.Enter, btnPrint.Enter, btnCancelPrint.Enter, btnView.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnCancel_Leave(sender As Object, e As EventArgs) Handles btnExcel.Leave, btnPrint.Leave, btnCancelPrint.Leave, btnView.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' This path re-enables and focuses DGV whatever the value of myPos.
    ''' </summary>
    Private Sub btnCancelPrint_Click(sender As Object, e As EventArgs) Handles btnCancelPrint.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' The report is built on the UI thread in the Report_DateWise call. The Refresh calls before
    ''' it force the panels to disappear and the wait overlay and message to paint before the work
    ''' starts.
    ''' </summary>
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report_DateWise("view")
        ' Both wait windows are closed after the report returns. Then the search panel and the
        ' grid matching myPos are usable again.
        pleasewaitform.Close()
        WaitShadow.Close()
        panelSearch.Enabled = True
        If myPos = "group" Then
            DGV_Trial.Enabled = True
            DGV_Trial.Focus()
        Else
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as btnView_Click, but in "print" mode. It also re-enables the form itself
    ''' before returning focus to the grid.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report_DateWise("print")
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        panelSearch.Enabled = True
        If myPos = "group" Then
            DGV_Trial.Enabled = True
            DGV_Trial.Focus()
        Else
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence again in "excel" mode, ending with the form, the search panel and the grid
    ''' matching myPos re-enabled.
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False

        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report_DateWise("excel")
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        panelSearch.Enabled = True
        If myPos = "group" Then
            DGV_Trial.Enabled = True
            DGV_Trial.Focus()
        Else
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' On leaving an option box, its background goes back to its parent's colour rather than to a
    ''' fixed colour.
    ''' </summary>
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtBalance.Leave, txtPrintClosing.Leave, txtPrintTrans.Leave, txtPrintOpening.Leave, txtPrintFormat.Leave
        sender.BackColor = sender.Parent.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtBalance.Enter, txtPrintClosing.Enter, txtPrintTrans.Enter, txtPrintOpening.Enter, txtPrintFormat.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Shared key handling for the print option boxes. Escape closes the panel as Cancel does,
    ''' Return acts as Tab, and PageDown runs View straight away.
    ''' </summary>
    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBalance.KeyDown, txtPrintClosing.KeyDown, txtPrintTrans.KeyDown, txtPrintOpening.KeyDown, txtPrintFormat.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            panelPrintControl.Visible = False
            panelShadow.Visible = False
            panelSearch.Enabled = True
            If myPos = "group" Then
                DGV_Trial.Enabled = True
                DGV_Trial.Focus()
            Else
                DGV.Enabled = True
                DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Return Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then
            btnView_Click(btnView, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Each option box passes the typed key and its own comma-separated list of allowed values to
    ''' ChangeTextForAll. This box's list is "GROUP,GROUP+LEDGER".
    ''' </summary>
    Private Sub txtPrintFormat_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintFormat.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ChangeTextForAll(Me, KeyAscii, txtPrintFormat, "GROUP,GROUP+LEDGER")
    End Sub

    Private Sub txtPrintopening_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintOpening.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' The opening, transaction and closing boxes all pass the list "YES,NO".
        ChangeTextForAll(Me, KeyAscii, txtPrintOpening, "YES,NO")
    End Sub

    Private Sub txtPrintTrans_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintTrans.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ChangeTextForAll(Me, KeyAscii, txtPrintTrans, "YES,NO")
    End Sub

    Private Sub txtPrintClosing_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintClosing.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ChangeTextForAll(Me, KeyAscii, txtPrintClosing, "YES,NO")
    End Sub

    Private Sub txtBalance_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBalance.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' The balance box passes the list "BALANCE ONLY,ALL".
        ChangeTextForAll(Me, KeyAscii, txtBalance, "BALANCE ONLY,ALL")
    End Sub
#End Region
End Class
