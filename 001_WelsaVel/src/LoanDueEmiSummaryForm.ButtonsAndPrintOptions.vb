' Runs the buttons and print options of the loan due EMI summary form. btnOk either reloads the
' outstanding grid or, depending on meLoadAs, opens a multiselect picker (salesman, area, route or
' ledger) over a shadow form. pbPrint opens the print panel, and its option fields pass each key
' with a fixed comma-separated list to ChangeTextForAll. Enter, Up, Escape and PageDown move
' through the panel. _Do hides the panel, shows a wait form, runs one report routine chosen from
' myChoice and the option fields, then re-enables the grid and buttons.
Imports WelsaVel.setupmodule

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    Public Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The control panel and its shadow are hidden first. Both forms are refreshed so they
        ' repaint before any picker or reload runs.
        panelControl.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        mainform.Refresh()

        ' myFilterFrom = "direct" wins over any meLoadAs value. The final Else does the same
        ' reload for any meLoadAs that matches no branch.
        If myFilterFrom = "direct" Then
            LoadOutStanding()
            DGV.Enabled = True
            DGV.Focus()
        ElseIf meLoadAs = "mr" Then
            ' The shadow is closed and shown again, so the picker is aligned on a freshly shown
            ' shadow.
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalesManForm.meLoadAs = "multiselect"
            ' Each picker gets multiselect mode and this form's name as meLoadFrom. Unlike the
            ' area, route and ledger branches, this branch leaves the form enabled.
            SalesManForm.meLoadFrom = Me.Name.ToString
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.DGV.Focus()
        ElseIf meLoadAs = "area" Then
            ShadowForm2.Close()
            ShadowForm2.Show()
            AreaListForm.meLoadAs = "multiselect"
            AreaListForm.meLoadFrom = Me.Name.ToString
            ShadowForm2.ShadoAlign(AreaListForm)
            AreaListForm.DGV.Focus()
            Me.Enabled = False
        ElseIf meLoadAs = "rout" Then
            ShadowForm2.Close()
            ShadowForm2.Show()
            RouteListForm.meLoadAs = "multiselect"
            RouteListForm.meLoadFrom = Me.Name.ToString
            ShadowForm2.ShadoAlign(RouteListForm)
            RouteListForm.DGV.Focus()
            Me.Enabled = False
        ElseIf meLoadAs = "debparty" Or meLoadAs = "creparty" Then
            ' "debparty" gives "C6" and "creparty" gives "D31". The value goes to saveformload on
            ' the new ledger form.
            real = IIf(meLoadAs = "debparty", "C6", "D31")
            ShadowForm.Close()
            ShadowForm.Show()
            ' ledIndex is raised before use, so each opening stores a new ledgerform in its own
            ' slot of newLedgerForm.
            ledIndex += 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "multiselect"
            newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(real)
            newLedgerForm(ledIndex).DGV.Focus()
            Me.Enabled = False
        Else
            LoadOutStanding()
            DGV.Enabled = True
            DGV.Focus()
        End If


    End Sub

    Private Sub btnCancel_Enter(sender As Object, e As EventArgs) Handles btnCancel.Enter, btnOk.Enter
        ' The OK and Cancel buttons swap to white on blue while focused. The Leave handler below
        ' restores blue on white.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnCancel_Leave(sender As Object, e As EventArgs) Handles btnCancel.Leave, btnOk.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        ' The button panel and grid stay disabled while the print panel is up. btnCancelPrint,
        ' Escape in a print field, or the end of _Do enables them again.
        panelButton.Enabled = False
        DGV.Enabled = False
        Shadow("print")
        txtPage.Focus()
    End Sub
    Private Sub btnCancelPrint_Click(sender As Object, e As EventArgs) Handles btnCancelPrint.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        panelButton.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub btnOkPrint_Click(sender As Object, e As EventArgs) Handles btnPrintOut.Click
        _Do("PRINT")
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        _Do("VIEW")
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        _Do("EXCEL")
    End Sub

    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles TxtPrintEmi.Leave, txtNoDuesSign.Leave, txtNoDues.Leave, txtLastRec.Leave, txtAddress.Leave, txtIndexOnPrint.Leave, txtPage.Leave, txtDay4.Leave, txtDay3.Leave, txtDay2.Leave, txtDay1.Leave
        ' On leaving, a print field takes the panel's back colour, so only the focused field
        ' stands out.
        sender.BackColor = panelPrintControl.BackColor
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles TxtPrintEmi.Enter, txtNoDuesSign.Enter, txtNoDues.Enter, txtLastRec.Enter, txtAddress.Enter, txtIndexOnPrint.Enter, txtPage.Enter, txtDay4.Enter, txtDay3.Enter, txtDay2.Enter, txtDay1.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtPrintEmi.KeyDown, txtNoDuesSign.KeyDown, txtNoDues.KeyDown, txtLastRec.KeyDown, txtAddress.KeyDown, txtIndexOnPrint.KeyDown, txtPage.KeyDown, txtDay4.KeyDown, txtDay3.KeyDown, txtDay2.KeyDown, txtDay1.KeyDown
        ' Key codes: 27 is Escape and 13 is Enter. Escape undoes exactly what pbPrint_Click set
        ' up.
        Dim ky As Int16 = e.KeyCode
        If ky = 27 Then ' Escape
            panelPrintControl.Visible = False
            panelShadow.Visible = False
            panelButton.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        ElseIf ky = 13 Then
            'sending tap key after pressing enter key
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            'sending shift+tab key after pressing up key
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then
            ' PageDown in any print field works as a shortcut for the View button.
            btnView_Click(btnView, New System.EventArgs)
        End If
    End Sub


    Private Sub txtPage_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPage.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtPage, "FULL PAGE,FULL PAGE PDC,FULL PAGE COMULATIVE,2 COLUMN,2 COLUMN COMULATIVE,AGEING,BALANCE LETTER,BALANCE STATEMENT,SMALL OUTSTANDING")
        ' Setting Handled stops the typed character from being inserted, so txtPage only changes
        ' through ChangeTextForAll.
        eventArgs.Handled = True
    End Sub
    Private Sub txtPage_TextChanged(sender As Object, e As EventArgs) Handles txtPage.TextChanged

        ' AGEING shows the four day fields and grows the panel from 304 to 345. Shadow("print") is
        ' called again in both branches so the shadow matches the new height.
        If txtPage.Text = "AGEING" Then
            Label9.Visible = True
            txtDay1.Visible = True
            txtDay2.Visible = True
            txtDay3.Visible = True
            txtDay4.Visible = True
            panelPrintControl.Height = 345
            Shadow("print")
        Else
            Label9.Visible = False
            txtDay1.Visible = False
            txtDay2.Visible = False
            txtDay3.Visible = False
            txtDay4.Visible = False
            panelPrintControl.Height = 304
            Shadow("print")
        End If
    End Sub

    Private Sub txtIndexOnPrint_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIndexOnPrint.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtIndexOnPrint, "LEDGER NAME,CITY,AREA,ROUT")
        eventArgs.Handled = True
    End Sub

    Private Sub txtAddress_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAddress.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only the AGEING page type offers the extra CITY-AREA-ROUTE address option.
        If txtPage.Text = "AGEING" Then
            ChangeTextForAll(Me, KeyAscii, txtAddress, "NO,CITY-AREA-ROUTE,YES")
        Else
            ChangeTextForAll(Me, KeyAscii, txtAddress, "NO,YES")
        End If
    End Sub
    Private Sub txtLastRec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLastRec.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtLastRec, "NO,YES")
    End Sub
    Private Sub txtNoDuesSign_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNoDuesSign.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtNoDuesSign, ">=,<=")
    End Sub

    ''' <summary>
    ''' pp is "PRINT", "VIEW" or "EXCEL" from the three print-panel buttons. It is passed unchanged
    ''' to the chosen report routine.
    ''' </summary>
    Sub _Do(pp As String)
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

        ' The checks run in order: myChoice first, then a positive txtNoDues, then a positive
        ' TxtPrintEmi, then the page type. For example, txtNoDues "5" with TxtPrintEmi "3" runs
        ' Report_NoDues. BALANCE LETTER, BALANCE STATEMENT and SMALL OUTSTANDING match no branch,
        ' so no report routine runs for them.
        If myChoice = "dueemisummary" Then
            Report_PrintEMISummary_number(pp)
        ElseIf Val(txtNoDues.Text) > 0 Then
            Report_NoDues(pp)
        ElseIf Val(TxtPrintEmi.Text) > 0 Then
            Report_PrintEMI_number(pp)
        ElseIf txtPage.Text = "FULL PAGE" Or txtPage.Text = "FULL PAGE PDC" Or txtPage.Text = "FULL PAGE COMULATIVE" Or txtPage.Text = "2 COLUMN" Or txtPage.Text = "2 COLUMN COMULATIVE" Then
            Report(pp)
        ElseIf txtPage.Text = "AGEING" Then
            Report_Ageing(pp)
        End If

        DGV.Enabled = True
        panelButton.Enabled = True

        ' LCase lets "PRINT" and "VIEW" match. "EXCEL" matches neither branch, so the wait form is
        ' not closed here. Only the print branch re-enables the form and returns focus to the
        ' grid.
        If LCase(pp) = "print" Then
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            DGV.Focus()
        ElseIf LCase(pp) = "view" Then
            pleasewaitform.Close()
            WaitShadow.Close()
        End If
    End Sub

End Class
