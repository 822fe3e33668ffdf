' Runs the balance sheet form's secondary work: switching to and from the profit-and-loss form,
' reporting the opening-balance difference from the ledger table, choosing a period to open one
' ledger's detail, and sending reports to view, print, Excel or email. Open forms are kept in
' shared arrays indexed by counters (bsInd, plInd, slIndex). Each counter is raised when a form is
' pushed and lowered when it is closed, so the two steps must stay paired. Shadow lays a backing
' panel under whichever overlay panel is opened. The date handlers force the period fields into
' the financial year and share the dateValidated flag with the key handlers.
Imports System.Data.OleDb
Imports System.Globalization


Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The action depends on meLoadFrom. From the main form it disables this form and pushes a new
    ''' ProfitLossForm that records this form's name. When opened from a ProfitLossForm, it closes
    ''' this form and hands focus back to that form's grid.
    ''' </summary>
    Private Sub LoadProfitAndLoss()
        If meLoadFrom = "mainform" Then
            newBalanceSheetForm(bsInd).Enabled = False
            ' The new form takes the next slot in newProfitLossForm, so plInd always points at the
            ' topmost profit-and-loss form.
            plInd = plInd + 1
            newProfitLossForm(plInd) = New ProfitLossForm
            newProfitLossForm(plInd).meLoadFrom = Me.Name
            newProfitLossForm(plInd).Show()
        ElseIf meLoadFrom = "ProfitLossForm" Then
            ' The counter is lowered right after the close so that newBalanceSheetForm(bsInd)
            ' refers to the form underneath again.
            newBalanceSheetForm(bsInd).Close()
            bsInd = bsInd - 1
            newProfitLossForm(plInd).Enabled = True
            newProfitLossForm(plInd).DGV_GP.Focus()
        End If
    End Sub

    Private Sub getundergroup()

    End Sub

    Private Sub getdetail()
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Adds up the opening amounts from every ledgername row by their Dr/Cr type. It stores dr
    ''' minus cr in OpeningDiff and shows it on both layout labels, or hides the labels when the
    ''' books balance.
    ''' </summary>
    Private Sub getDiffInOpening()
        Dim dracc = New OleDbConnection
        dracc.ConnectionString = connectionString
        dracc.Open()
        Dim q As String
        q = "select * from ledgername order by id"
        Dim drad As OleDbDataAdapter
        drad = New OleDbDataAdapter(q, dracc)
        Dim drds As DataSet
        drds = New DataSet
        drad.Fill(drds, "ledger")
        Dim drrw As DataRow
        ' Fill has already copied the rows into drds, so the loop below runs with the connection
        ' closed.
        dracc.Close()

        Dim drsum As Object = 0
        Dim crsum As Double = 0
        ' Rows whose optype is neither "Dr" nor "Cr" add to neither total.
        For Each drrw In drds.Tables("ledger").Rows
            If drrw("optype") = "Dr" Then
                drsum += drrw("opening")
            ElseIf drrw("optype") = "Cr" Then
                crsum += drrw("opening")
            End If
        Next
        ' For example, Dr openings of 1500 and Cr openings of 1200 give 300, shown as "300 Dr" in
        ' currencyFormat. If the totals were reversed, the result would be -300, shown as the
        ' absolute value with "Cr".
        OpeningDiff = Val(drsum - crsum)
        If OpeningDiff <> 0 Then
            lblDiffVert.Text = "Opening Difference : " & Format(Math.Abs(OpeningDiff), currencyFormat) & " " & IIf(Val(drsum - crsum) < 0, "Cr", IIf(Val(drsum - crsum) > 0, "Dr", ""))
            lblDiffHori.Text = "Opening Difference : " & Format(Math.Abs(OpeningDiff), currencyFormat) & " " & IIf(Val(drsum - crsum) < 0, "Cr", IIf(Val(drsum - crsum) > 0, "Dr", ""))
        Else
            ' The labels are only hidden here, never shown again, so a later non-zero result
            ' relies on them being visible already.
            lblDiffHori.Visible = False : lblDiffVert.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the overlay panel named by tp ("selectperiod", "value" or "print") with panelShadow
    ''' sized to match it. Any other tp value changes nothing.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "selectperiod" Then
            panelShadow.Width = panelSelectPeriod.Width
            panelShadow.Height = panelSelectPeriod.Height
            ' The 15-pixel right and down offset, together with BringToFront on the real panel,
            ' leaves a strip of the shadow showing as a drop shadow.
            panelShadow.Left = panelSelectPeriod.Left + 15
            panelShadow.Top = panelSelectPeriod.Top + 15
            panelShadow.Visible = True
            panelSelectPeriod.Visible = True
            panelSelectPeriod.BringToFront()
        ElseIf tp = "value" Then
            panelShadow.Width = panelFilter.Width
            panelShadow.Height = panelFilter.Height
            panelShadow.Left = panelFilter.Left + 15
            panelShadow.Top = panelFilter.Top + 15
            panelShadow.Visible = True
            panelFilter.Visible = True
            panelFilter.BringToFront()
        ElseIf tp = "print" Then
            panelShadow.Width = panelPrintControl.Width
            panelShadow.Height = panelPrintControl.Height
            panelShadow.Left = panelPrintControl.Left + 15
            panelShadow.Top = panelPrintControl.Top + 15
            panelShadow.Visible = True
            panelPrintControl.Visible = True
            panelPrintControl.BringToFront()
            ' The ledgers style has no format or opening options, so those fields are hidden and
            ' focus starts at txtBalance.
            If myPrintStyle = "ledgers" Then
                Label9.Visible = False : txtPrintFormat.Visible = False : Label30.Visible = False : txtPrintOpening.Visible = False
                txtBalance.Focus()
            Else
                Label9.Visible = True : txtPrintFormat.Visible = True : Label30.Visible = True : txtPrintOpening.Visible = True
                txtPrintFormat.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pushes a new singleledgerform in "datewise" mode for the ledger on DGV's current row. It
    ''' tells the new form which form and grid to return to, and loads its vouchers before deciding
    ''' whether to show it.
    ''' </summary>
    Private Sub btnLedger_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLedger.Click
        Try
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = Me.Name
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            ' The grid that gets focus back on return is whichever layout grid is visible.
            If DGV_VERT.Visible = True Then
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV_VERT
            Else
                newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV
            End If
            newSingleLedgerDisplayForm(slIndex).meDate_Month = "datewise"

            Dim dt_df, dt_dt As Date
            ' A failed parse is not checked here, so the date stays at its default value. The
            ' Validating handlers below are what keep these texts in dd-MM-yyyy form.
            DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt_df)
            DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt_dt)
            newSingleLedgerDisplayForm(slIndex).myFromDate = dt_df
            newSingleLedgerDisplayForm(slIndex).myToDate = dt_dt
            ' If DGV has no current row, reading CurrentRow.Index throws and the Catch shows the
            ' exception text.
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV("ordno", DGV.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV("glname", DGV.CurrentRow.Index).Value)

            ' Vouchers are loaded before Show so that an empty ledger never flashes on screen.
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()

            panelSelectPeriod.Visible = False : panelShadow.Visible = False
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                newBalanceSheetForm(bsInd).Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                ' The unused form is closed and its slot given back, so the next push reuses the
                ' same index.
                slIndex = slIndex - 1
                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                DGV.Enabled = True
                DGV.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same push, load and pop steps as btnLedger_Click, but in "monthly" mode. The return focus is
    ''' always DGV, and this form instance is disabled rather than newBalanceSheetForm(bsInd).
    ''' </summary>
    Private Sub btnMonthly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonthly.Click
        Try
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = Me.Name
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV
            newSingleLedgerDisplayForm(slIndex).meDate_Month = "monthly"
            DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, singleledgerform.myFromDate)
            DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, singleledgerform.myToDate)
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV("ordno", DGV.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV("glname", DGV.CurrentRow.Index).Value)

            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_Monthly()

            panelSelectPeriod.Visible = False : panelShadow.Visible = False
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                Me.Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                slIndex = slIndex - 1
                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                DGV.Enabled = True : DGV.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        panelSelectPeriod.Visible = False : panelShadow.Visible = False
        DGV.Enabled = True : DGV.Focus()
    End Sub

    ''' <summary>
    ''' Highlights whichever date box receives focus.
    ''' </summary>
    Private Sub txtDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = myColor.colorMybaseSelectedBack
        sender.ForeColor = myColor.colorMybaseSelectedFore
        ' DGV is disabled while the period panel is in use, and only then is the caret sent to the
        ' start of the text.
        If DGV.Enabled = False Then
            SendKeys.Send("{Home}")
        End If
    End Sub

    Private Sub txtDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = myColor.colorMybaseBack
        sender.ForeColor = myColor.colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Escape abandons the period panel. Enter advances to txtDateTo, and Up steps back with
    ''' Shift+Tab.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Moving focus away fires txtDateFrom's Validating event. If that event succeeds,
            ' Validated sets dateValidated. If it cancels, the flag stays False and focus is put
            ' back on txtDateFrom.
            txtDateTo.Focus()
            If dateValidated = True Then
                txtDateTo.Focus()
                ' The flag is cleared so that the next Enter again depends on a fresh validation.
                dateValidated = False
            Else
                txtDateFrom.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Moving focus validates txtDateTo first. dateValidated then decides between the
            ' Ledger button and staying in the box. Unlike the From handler, the flag is not
            ' cleared here.
            btnLedger.Focus()
            If dateValidated = True Then btnLedger.Focus() Else txtDateTo.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub btnAccept_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLedger.Enter, btnMonthly.Enter, btnCancel.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnAccept_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLedger.Leave, btnMonthly.Leave, btnCancel.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub

    Private Sub btnSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnMonthly.KeyDown, btnLedger.KeyDown, btnCancel.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The pickers write the same dd-MM-yyyy format that the validators and click handlers parse,
    ''' then move focus one step forward.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtDateTo.Text = Format(DateTimePicker2.Value, "dd-MM-yyyy")
        btnLedger.Focus()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDateFrom.Text = Format(DateTimePicker1.Value, "dd-MM-yyyy")
        txtDateTo.Focus()
    End Sub

    ''' <summary>
    ''' Rejects text that IsDate does not accept. Otherwise it keeps day and month and swaps the
    ''' year until the date falls within financialyearfrom to financialyearto.
    ''' </summary>
    Private Sub txtDateFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE") : e.Cancel = True : txtDateFrom.Focus() : Return
        End If

        Dim dt As Date
        ' If this exact parse fails, dt keeps its default value, which lies before
        ' financialyearfrom, so the loop below rewrites the year.
        DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt)

        While Not (dt >= financialyearfrom And dt <= financialyearto)
            If dt < financialyearfrom Then
                ' Mid(text, 1, 5) keeps "dd-MM-". Take a year running from April of year Y to
                ' March of Y+1: "15-02-Y" is before the start, so it becomes "15-02-(Y+1)", which
                ' is inside the range.
                txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearto)
            ElseIf dt > financialyearto Then
                txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearfrom)
            End If
            ' The loop ends either when the date fits or when the rewritten text will not parse,
            ' and the latter cancels the focus change.
            If Not DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
                MsgBox("PLEASE FEED A VALID DATE")
                e.Cancel = True
                Exit While
            End If
        End While
    End Sub

    ''' <summary>
    ''' Runs only when Validating did not cancel. It signals the Enter key handlers that focus may
    ''' move on.
    ''' </summary>
    Private Sub txtDateFrom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Same year-correction rule as txtDateFrom_Validating, applied to the end date.
    ''' </summary>
    Private Sub txtDateTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE") : e.Cancel = True : txtDateTo.Focus() : Return
        End If

        Dim dt As Date
        DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt)

        While Not (dt >= financialyearfrom And dt <= financialyearto)
            If dt < financialyearfrom Then
                txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearto)
            ElseIf dt > financialyearto Then
                txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearfrom)
            End If
            If Not DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, dt) Then
                MsgBox("PLEASE FEED A VALID DATE")
                e.Cancel = True
                Exit While
            End If
        End While
    End Sub

    Private Sub txtDateTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Disables the vertical panel behind the print options so keystrokes stay in the print panel.
    ''' </summary>
    Private Sub pbPrint_Click()
        PanelVerticcle.Enabled = False
        Shadow("print")
        txtPrintFormat.Focus()
    End Sub

    Private Sub btnPrint_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Enter, btnCancelPrint.Enter, btnView.Enter, btnExcel.Enter, btnEmail.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnCancel_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Leave, btnCancelPrint.Leave, btnView.Leave, btnExcel.Leave, btnEmail.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Closes the print options and returns focus to the grid of whichever layout is visible:
    ''' DGV_VERT for vertical, DGV_GL for horizontal.
    ''' </summary>
    Private Sub btnCancelPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelPrint.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        PanelVerticcle.Enabled = True
        If PanelVerticcle.Visible = True Then
            DGV_VERT.Enabled = True : DGV_VERT.Focus()
        ElseIf PanelHorizontal.Visible = True Then
            DGV_GL.Enabled = True : DGV_GL.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hides the options panel and shows the please-wait window over its shadow. It then builds the
    ''' report for myPrintStyle in "view" mode and restores the visible layout's grid.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        Me.Focus() : Me.Refresh()

        ' Each Refresh paints the window immediately, because the report is built on this same
        ' thread and nothing repaints until it finishes.
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()

        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        ' An unrecognised myPrintStyle produces no report, but the wait windows are still closed
        ' below.
        If myPrintStyle = "vert" Then
            Me.Report_BalanceSheetVertical("view")
        ElseIf myPrintStyle = "t-format" Then
            Me.Report_BalanceSheet_T_Format("view")
        ElseIf myPrintStyle = "ledgers" Then
            Me.Report_Ledgers("view")
        End If

        pleasewaitform.Close()
        WaitShadow.Close()

        PanelVerticcle.Enabled = True
        If PanelVerticcle.Visible = True Then
            DGV_VERT.Enabled = True : DGV_VERT.Focus()
        ElseIf PanelHorizontal.Visible = True Then
            DGV_GL.Enabled = True : DGV_GL.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same sequence as btnView_Click with "print" passed to the report routine. It also re-enables
    ''' this form before refocusing the grid.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        Me.Focus() : Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()

        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        If myPrintStyle = "vert" Then
            Me.Report_BalanceSheetVertical("print")
        ElseIf myPrintStyle = "t-format" Then
            Me.Report_BalanceSheet_T_Format("print")
        ElseIf myPrintStyle = "ledgers" Then
            Me.Report_Ledgers("print")
        End If

        pleasewaitform.Close() : WaitShadow.Close() : Me.Focus() : Me.Enabled = True
        PanelVerticcle.Enabled = True
        If PanelVerticcle.Visible = True Then
            DGV_VERT.Enabled = True : DGV_VERT.Focus()
        ElseIf PanelHorizontal.Visible = True Then
            DGV_GL.Enabled = True : DGV_GL.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same sequence as btnPrint_Click with "excel" passed to the report routine.
    ''' </summary>
    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        Me.Focus() : Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()

        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        If myPrintStyle = "vert" Then
            Me.Report_BalanceSheetVertical("excel")
        ElseIf myPrintStyle = "t-format" Then
            Me.Report_BalanceSheet_T_Format("excel")
        ElseIf myPrintStyle = "ledgers" Then
            Me.Report_Ledgers("excel")
        End If

        pleasewaitform.Close() : WaitShadow.Close() : Me.Focus() : Me.Enabled = True
        PanelVerticcle.Enabled = True
        If PanelVerticcle.Visible = True Then
            DGV_VERT.Enabled = True : DGV_VERT.Focus()
        ElseIf PanelHorizontal.Visible = True Then
            DGV_GL.Enabled = True : DGV_GL.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same start as the other output buttons with "email" passed to the report routine.
    ''' </summary>
    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        Me.Focus() : Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()

        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        If myPrintStyle = "vert" Then
            Me.Report_BalanceSheetVertical("email")
        ElseIf myPrintStyle = "t-format" Then
            Me.Report_BalanceSheet_T_Format("email")
        ElseIf myPrintStyle = "ledgers" Then
            Me.Report_Ledgers("email")
        End If

        pleasewaitform.Close() : WaitShadow.Close()
        ' Ends with this form disabled and no grid refocused, unlike the other three output
        ' handlers.
        PanelVerticcle.Enabled = True : Me.Enabled = False
    End Sub
End Class
