' Lays out the ledger list form and runs its filter panel. alignform sizes the form from the
' screen globals, picks the sort field, title and column headers from myRecord and the ledger-code
' setting, then places the columns from right to left and hides the filter, GST and multi-print
' panels. In the filter panel, Enter and Up step through the boxes, Escape closes it through
' btnFiltCancel_Click, and Page Down (Keys.Next) applies it through btnFiltOk_Click. Applying
' either stores a per-row print range for multiprint selection, or recomputes balances when the
' dates differ from the defaults and then refills the grid. The handlers share state through form
' fields: myRecord, myFiltLoad, myDateUpTo and dateValidated.
Imports System.ComponentModel.Design
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    Sub alignform()
        Try
            ' The sort field is "scode" only when ledger codes are in use and uset_LedgerIndex is
            ' "C". Every other index value, and the "N" setting, gives "lname".
            fldName = If(setupmodule.Setting.AskLedgerCode <> "N", IIf(uset_LedgerIndex = "L", "lname", IIf(uset_LedgerIndex = "C", "scode", IIf(uset_LedgerIndex = "A", "lname", "lname"))), "lname")
            ' Loads the AllLedger colour set and copies it into the form-level colour fields that
            ' the Enter and Leave highlight handlers below read.
            Dim strMenu As ColorMenu = ColorMenu.AllLedger : Load_Color_From_ColorMenu(strMenu)
            colorMybaseBack = ColorFormBack : colorMybaseLabelFore = ColorLableFore : colorMybaseTextFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack : colorMybaseSelectedFore = colorSelectedFore : ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
            Me.Left = 0
            Me.Top = 0
            ' The height depends on which form opened this one: mainheight when opened from
            ' transactionform, otherwise mainheight2. One pixel is taken off in both cases.
            If meLoadFrom = transactionform.Name Then
                Me.Height = mainheight - 1
            Else
                Me.Height = mainheight2 - 1
            End If
            Me.Width = mainwidth
            Me.BackColor = colorMybaseBack
            '---------------------------------------------------------------
            panelPrintControl.Visible = False
            '---------------------------------------------------------------
            myTitle = IIf(Trim(myRecord) = "All", "ALL LEDGERS", IIf(Trim(myRecord) = "C6", "DEBTORS LEDGERS", IIf(Trim(myRecord) = "D3", "CREDITORS LEDGERS", IIf(Trim(myRecord) = "CashBank", "CASH AND BANK BOOKS", IIf(Trim(myRecord) = "C62", "STUDENT LEDGERS", IIf(Trim(myRecord) = "multiprint", "LEDGERS MULTI PRINTING", IIf(Trim(myRecord) = "Bank", "BANK LEDGERS", "GROUP WISE LEDGERS")))))))
            '-------------------------------------------------------------
            myLblComp = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")
            ' myLblComp has each & doubled so the label shows a literal ampersand instead of a
            ' mnemonic underline. The short name is appended in parentheses only when it is
            ' non-empty.
            LblCompName.Text = myLblComp
            '-------------------------------------------------------------
            txtFiltTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
            ' The title shows the range from the financial year start to the last transaction
            ' date. The same two dates seed txtFiltFrom and txtFiltTo, so an untouched filter
            ' matches the default range.
            myLblTitle = myTitle & "  From " & Format(financialyearfrom, "dd-MM-yyyy") & "  UpTo " & Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
            LblTitle.Text = myLblTitle
            '-------------------------------------------------------------
            panelHeader.Top = LblTitle.Height - 1
            ' The header panel starts one pixel above the bottom of the title and reaches past
            ' both form edges (left -2, width +10), so no border gap shows.
            panelHeader.Left = -2
            panelHeader.Width = Me.Width + 10
            '-------------------------------------------------------------
            If setupmodule.Setting.AskLedgerCode <> "N" Then
                ' With codes in use the code column is 150 wide. Otherwise it gets width 0, so the
                ' name column computed below starts at the left edge.
                lblCode.Text = "CODE"
                lblCode.ForeColor = colorMybaseLabelFore
                lblCode.Width = 150
            Else
                lblCode.Visible = False
                lblCode.Width = 0
            End If
            lblNameHed.Text = "LEDGER NAME "
            lblNameHed.ForeColor = colorMybaseLabelFore
            '--------------------------------------------------------------
            lblCityHed.Text = "STATION"
            lblCityHed.Width = 160
            '--------------------------------------------------------------
            lblCityHed.ForeColor = colorMybaseLabelFore
            ' Column widths depend on the mode. Multiprint uses 270 for the print range and 200
            ' for balance. gstin uses 100 and 370 and hides both totals. Every other mode uses 200
            ' for debit and 200 for credit.
            If myRecord = "multiprint" Then
                lblDebitHed.Text = "PRINT FROM TO"
                lblDebitHed.TextAlign = ContentAlignment.MiddleCenter
                lblDebitHed.Width = 270
                lblCreditHed.Text = "BALANCE"
                lblCreditHed.Width = 200
            ElseIf myRecord = "gstin" Then
                lblDebitHed.Text = "GST HEAD"
                lblDebitHed.TextAlign = ContentAlignment.MiddleCenter
                lblDebitHed.Width = 100
                lblCreditHed.TextAlign = ContentAlignment.MiddleLeft
                lblCreditHed.Text = "GSTIN"
                lblCreditHed.Width = 370
                lblTotalCredit.Visible = False
                lblTotalDebit.Visible = False
            Else
                lblDebitHed.Text = "DEBIT"
                lblDebitHed.Width = 200
                lblCreditHed.Text = "CREDIT"
                lblCreditHed.Width = 200
            End If
            lblDebitHed.ForeColor = colorMybaseLabelFore
            lblCreditHed.ForeColor = colorMybaseLabelFore
            ' Columns are chained from the right edge leftwards, and the name column takes
            ' whatever remains. Example with Width 1366 in the default mode: credit Left 1166,
            ' debit Left 966, city Left 806, code 0 to 150, name Left 150 and Width 656.
            lblCreditHed.Left = Me.Width - lblCreditHed.Width
            lblDebitHed.Left = lblCreditHed.Left - lblDebitHed.Width
            lblCityHed.Left = lblDebitHed.Left - lblCityHed.Width
            lblCode.Left = 0
            lblNameHed.Left = lblCode.Width + lblCode.Left
            lblNameHed.Width = lblCityHed.Left - lblNameHed.Left
            ' The total labels copy the debit and credit header widths and positions, so the
            ' totals line up under their columns.
            lblTotalCredit.Width = lblCreditHed.Width
            lblTotalCredit.Left = lblCreditHed.Left
            lblTotalDebit.Width = lblDebitHed.Width
            lblTotalDebit.Left = lblDebitHed.Left
            '-------------------------------------------------------------
            panelCredit.Left = lblCreditHed.Left
            ' The debit and credit panels and the code panel take their Left from the headers just
            ' placed, so this must run after the header layout.
            panelDebit.Left = lblDebitHed.Left
            panelCode.Left = lblNameHed.Left
            '-------------------------------------------------------------
            If setupmodule.Setting.AskLedgerCode = "N" Then
                ' Without codes, the name column is pinned to 0 and spans up to the city column,
                ' which is 806 wide in the example above. The code label and code panel are
                ' hidden.
                lblNameHed.Left = 0
                lblNameHed.Width = lblCityHed.Left
                lblCode.Visible = False
                panelCode.Visible = False
            End If
            '--------------------------------------------------------
            pbReturn.Left = panelDebit.Left - pbReturn.Width - 5
            ' pbReturn sits 5 pixels left of the debit panel. Each following button is placed 5
            ' pixels left of the one before, so the button row grows leftward in this fixed order.
            pbPrint.Left = pbReturn.Left - pbPrint.Width - 5
            pbExcel.Left = pbPrint.Left - pbExcel.Width - 5
            pbSms.Left = pbExcel.Left - pbSms.Width - 5
            pbWhatsApp.Left = pbSms.Left - pbWhatsApp.Width - 5
            PbShare.Left = pbWhatsApp.Left - PbShare.Width - 5
            PbBankExcel.Left = PbShare.Left - PbBankExcel.Width - 5
            '--------------------------------------------------------
            lblAddress.Text = ""
            ' The detail labels are blanked and the four amount labels show 0.00. Their colours
            ' come from the loaded colour set.
            lblAddress.Font = New Font("Calibri", 14)
            lblAddress.ForeColor = colorMybaseTextFore
            lblWhatsApp.Text = ""
            lblWhatsApp.Font = New Font(setupmodule.Setting.FontLedger, 14)
            lblWhatsApp.ForeColor = colorMybaseTextFore
            lblPhone.Text = ""
            lblPhone.ForeColor = colorMybaseTextFore
            lblTin.Text = ""
            lblTin.ForeColor = colorMybaseTextFore
            lblArea.Text = ""
            lblArea.ForeColor = colorMybaseTextFore
            lblAcGroup.Text = ""
            lblAcGroup.ForeColor = colorMybaseTextFore
            lblOPEING.Text = "0.00"
            lblOPEING.ForeColor = colorMybaseTextFore
            lblDEBIT.Text = "0.00"
            lblDEBIT.ForeColor = colorMybaseTextFore
            lblCREDIT.Text = "0.00"
            lblCREDIT.ForeColor = colorMybaseTextFore
            lblBALANCE.Text = "0.00"
            lblBALANCE.ForeColor = colorMybaseTextFore
            lblSearch.Text = ""
            lblSearch.ForeColor = colorMybaseTextFore
            lblSearch.Font = New Font(setupmodule.Setting.FontLedger, 14, FontStyle.Underline Or FontStyle.Bold)
            '--------------------------------------------------------
            panelFilter.Left = (Me.Width - panelFilter.Width) / 2
            ' Each popup panel is centred on the form. The division yields a Double that is
            ' rounded when stored into an Integer position. For example, (1366 - 401) / 2 = 482.5
            ' rounds to even, giving 482.
            panelFilter.Top = (Me.Height - panelFilter.Height) / 2
            panelFilter.Visible = False
            '--------------------------------------------------------
            panelGst.Left = (Me.Width - panelGst.Width) / 2
            panelGst.Top = (Me.Height - panelGst.Height) / 2
            panelGst.Visible = False
            '--------------------------------------------------------
            panelMultiPrint.Left = (Me.Width - panelMultiPrint.Width) / 2
            panelMultiPrint.Top = (Me.Height - panelMultiPrint.Height) / 2
            panelMultiPrint.Visible = False
            '--------------------------------------------------------
            panelShadow.Visible = False
            '-------------------------------------------------------
            myDateUpTo = myLastTransactionDateAccounts
            ' myDateUpTo records the default end date. btnFiltOk_Click compares txtFiltTo against
            ' it to decide whether balances must be recomputed.
            txtFiltFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            txtFiltTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
            '-------------------------------------------------------
        Catch ex As Exception : MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the filter panel, either in multiprint row-selection mode or as a full date-range
    ''' refilter.
    ''' </summary>
    Private Sub btnFiltOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFiltOk.Click
        Try

            ' In multiprint selection the dialog edits one row's print range. The dates go into
            ' the current grid row and into every tempDt row with the same id. The panel then
            ' closes without refilling the grid.
            If myRecord = "multiprint" And myFiltLoad = "select" Then
                DGV.Item("datefrom", DGV.CurrentRow.Index).Value = txtFiltFrom.Text
                DGV.Item("dateto", DGV.CurrentRow.Index).Value = txtFiltTo.Text
                For Each dgvRow As DataRow In tempDt.Select("id='" & DGV.Item("id", DGV.CurrentRow.Index).Value & "' ")
                    dgvRow.Item("datefrom") = txtFiltFrom.Text
                    dgvRow.Item("dateto") = txtFiltTo.Text
                Next
                btnFiltCancel_Click(btnFiltCancel, New System.EventArgs())
            Else
                ' The form is disabled and the wait form is shown and refreshed before the slow
                ' work, so the user sees the message and cannot act meanwhile.
                Me.Enabled = False

                pleasewaitform.lblMsg1.Text = "Filtering Ledgers"
                WaitShadow.Close() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.Refresh() : WaitShadow.Refresh() : Me.Refresh()
                ' Balance_Upto runs only when the To date differs from myDateUpTo or the From date
                ' differs from the financial year start. GetLedgerBalance_Live is set to True
                ' first. Text that cannot be parsed as a date throws here, and the Catch closes
                ' both wait forms and shows the error.
                If myDateUpTo <> Convert.ToDateTime(txtFiltTo.Text) Or Convert.ToDateTime(txtFiltFrom.Text) <> financialyearfrom Then
                    GetLedgerBalance_Live = True : Balance_Upto()
                End If
                ' The grid is refilled with the current filter. The cancel handler is then reused
                ' to hide the panel and re-enable the footer, search and grid.
                FillDGV()
                btnFiltCancel_Click(btnFiltCancel, New System.EventArgs())
                pleasewaitform.Close() : WaitShadow.Close()
            End If
        Catch ex As Exception : pleasewaitform.Close() : WaitShadow.Close() : MsgBox(ex.ToString)
        End Try
        ' These lines run after both success and failure. They re-enable the form, return focus to
        ' the grid and call the selection handler directly so the detail area matches the current
        ' row.
        Me.Enabled = True
        DGV.Focus()
        DGV_SelectionChanged(DGV, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Closes the filter panel and its shadow and restores the footer, search panel and grid. It is
    ''' also reused by the OK handler and by every Escape key handler.
    ''' </summary>
    Private Sub btnFiltCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFiltCancel.Click
        panelFilter.Visible = False
        panelShadow.Visible = False
        PanelFooter.Enabled = True
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub txtFiltDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltFrom.Enter, txtFiltTo.Enter
        sender.BackColor = colorMybaseSelectedBack : sender.ForeColor = colorMybaseSelectedFore
        ' The caret jumps to the start of the date only while the filter panel is open and the
        ' grid is disabled, so typing overwrites from the first character.
        If DGV.Enabled = False And panelFilter.Visible = True Then SendKeys.Send("{Home}")
    End Sub
    Private Sub txtFiltDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltFrom.Leave, txtFiltTo.Leave
        ' Leaving resets to the fixed OldLace and Blue colours, not to the loaded colour set.
        sender.BackColor = Drawing.Color.OldLace : sender.ForeColor = Drawing.Color.Blue
    End Sub
    ''' <summary>
    ''' Keys in the From date: Escape cancels, Enter advances, Up goes back and Page Down applies.
    ''' </summary>
    Private Sub txtFiltFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            ' Focusing To first raises the From box's Leave and validation events before
            ' dateValidated is read. If the flag is set, focus stays on To and the flag is
            ' cleared. Otherwise focus returns to From.
            txtFiltTo.Focus()
            If dateValidated = True Then
                txtFiltTo.Focus()
                dateValidated = False
            Else
                txtFiltFrom.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            ' Shift+Tab moves to the previous control in tab order.
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Keys in the To date. This handler reads dateValidated but never clears it.
    ''' </summary>
    Private Sub txtFiltTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            ' The first focus target is the OK button in multiprint and txtFiltOpe otherwise. The
            ' dateValidated check then moves focus again: to txtFiltOpe when true, back to To when
            ' false.
            If myRecord = "multiprint" Then
                btnFiltOk.Focus()
            Else
                txtFiltOpe.Focus()
            End If
            If dateValidated = True Then
                txtFiltOpe.Focus()
            Else
                txtFiltTo.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Shared highlight for every non-date filter box, using the loaded selected colours.
    ''' </summary>
    Private Sub txtFiltOpe_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltOpe.Enter, txtFiltBal.Enter, txtFiltOrderBy.Enter, txtFiltOrder.Enter, TxtDebitAmount.Enter, TxtDebitSign.Enter, TxtCreditAmount.Enter, TxtCreditSign.Enter, TxtBalanceAmount.Enter, TxtBalanceSign.Enter
        sender.BackColor = colorMybaseSelectedBack : sender.ForeColor = colorMybaseSelectedFore
    End Sub
    Private Sub txtFiltOpe_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltOpe.Leave, txtFiltBal.Leave, txtFiltOrderBy.Leave, txtFiltOrder.Leave, TxtDebitAmount.Leave, TxtDebitSign.Leave, TxtCreditAmount.Leave, TxtCreditSign.Leave, TxtBalanceAmount.Leave, TxtBalanceSign.Leave
        sender.BackColor = Drawing.Color.OldLace : sender.ForeColor = Drawing.Color.Blue
    End Sub
    Private Sub txtFiltOpe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltOpe.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            txtFiltBal.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' The box's allowed choices are passed to ChangeTextForAll as a comma-separated list, here YES
    ''' and NO, together with the key's character code.
    ''' </summary>
    Private Sub txtFiltOpe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltOpe.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltOpe, "YES,NO")
    End Sub
    Private Sub txtFiltBal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltBal.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            txtFiltOrderBy.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    Private Sub txtFiltBal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltBal.KeyPress
        ' Balance filter choices: YES, DEBIT, CREDIT, NO and TRANSACTION.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltBal, "YES,DEBIT,CREDIT,NO,TRANSACTION")
    End Sub
    Private Sub txtFiltOrderBy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltOrderBy.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            txtFiltOrder.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    Private Sub txtFiltOrderBy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltOrderBy.KeyPress
        ' Ordering choices: NO, BALANCE and AREA. The next box picks the direction.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltOrderBy, "NO,BALANCE,AREA")
    End Sub
    Private Sub txtFiltOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltOrder.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            ' From this box on, Enter sends Tab and follows the tab order instead of focusing a
            ' named control.
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    Private Sub txtFiltOrder_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltOrder.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltOrder, "ASCENDING,DESCENDING")
    End Sub
    Private Sub TxtDebitSign_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDebitSign.KeyPress
        ' The debit, credit and balance comparison boxes all offer the same three operators.
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtDebitSign, ">=,<=,=")
    End Sub
    Private Sub TxtDebitSign_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDebitSign.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    Private Sub TxtDebitAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDebitAmount.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    Private Sub TxtCreditSign_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCreditSign.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtCreditSign, ">=,<=,=")
    End Sub
    Private Sub TxtCreditSign_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCreditSign.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    Private Sub TxtCreditAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCreditAmount.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    Private Sub TxtBalanceSign_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBalanceSign.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtBalanceSign, ">=,<=,=")
    End Sub
    Private Sub TxtBalanceSign_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBalanceSign.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' The last amount box. Enter only focuses the OK button; Page Down applies the filter
    ''' directly.
    ''' </summary>
    Private Sub TxtBalanceAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBalanceAmount.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            btnFiltOk.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Both filter buttons turn blue with white text on focus.
    ''' </summary>
    Private Sub btnfilt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFiltOk.Enter, btnFiltCancel.Enter
        sender.BackColor = Drawing.Color.Blue : sender.ForeColor = Drawing.Color.White
    End Sub
End Class
