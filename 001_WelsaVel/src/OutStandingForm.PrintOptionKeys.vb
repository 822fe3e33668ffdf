' Handles keyboard input on the outstanding form's print-options panel and then runs the chosen
' report. Option boxes cycle through fixed comma-separated choices through ChangeTextForAll
' instead of taking free text. Picking AGEING shows the day-range fields and makes the panel
' taller. _Do hides the panel, shows a wait form, runs one report routine chosen from myChoice and
' the panel values, then closes the wait form and restores the grid.
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every option box. Escape closes the panel and returns focus to the grid.
    ''' Enter moves forward by sending Tab. Up moves back with Shift+Tab. PageDown acts like
    ''' pressing View.
    ''' </summary>
    Private Sub txtAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDay4.KeyDown, txtDay3.KeyDown, txtDay2.KeyDown, txtDay1.KeyDown, txtNoDuesSign.KeyDown, _
TxtPrintEmi.KeyDown, txtNoDues.KeyDown, txtIndexOnPrint.KeyDown, txtAddress.KeyDown, txtLastRec.KeyDown, txtPage.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Escape
                panelPrintControl.Visible = False
                panelShadow.Visible = False
                panelButton.Enabled = True
                DGV.Enabled = True
                DGV.Focus()
            Case Windows.Forms.Keys.Enter
                SendKeys.Send("{Tab}")
            Case Else
                ' sender is typed Object, so TabIndex is resolved at run time. Up does nothing on
                ' the field whose TabIndex is 0.
                If e.KeyCode = Windows.Forms.Keys.Up And sender.TabIndex > 0 Then
                    SendKeys.Send("+{Tab}")
                ElseIf e.KeyCode = Windows.Forms.Keys.PageDown Then
                    btnView_Click(btnView, New System.EventArgs)
                End If
        End Select
    End Sub

    Private Sub txtPage_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPage.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtPage, "FULL PAGE,FULL PAGE PDC,FULL PAGE COMULATIVE,2 COLUMN,2 COLUMN COMULATIVE,AGEING,BALANCE LETTER,BALANCE STATEMENT,SMALL OUTSTANDING")
        ' Marking the key handled keeps the typed character out of the box, so only
        ' ChangeTextForAll sets its text.
        eventArgs.Handled = True
    End Sub
    Private Sub txtPage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPage.TextChanged
        ' The match is exact, so only the AGEING choice shows the four day fields.
        If txtPage.Text = "AGEING" Then
            Label9.Visible = True
            txtDay1.Visible = True
            txtDay2.Visible = True
            txtDay3.Visible = True
            txtDay4.Visible = True
            ' The panel is 345 high with the day fields and 304 without them. Shadow is called
            ' after each resize.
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
        ' AGEING adds a CITY-AREA-ROUTE choice between NO and YES.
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

    Public Sub _Do(ByVal pp As String)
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
        ' The checks run in priority order, so only the first match runs. For example, with
        ' myChoice not "dueemisummary", txtNoDues "3" and txtPage "AGEING", Report_NoDues runs.
        ' Val gives 0 for non-numeric text, so such a box is skipped. Page choices not listed
        ' here, such as BALANCE LETTER, start no report in this method.
        If myChoice = "dueemisummary" Then
            Report_PrintEMISummary_number(pp)
        ElseIf Val(txtNoDues.Text) > 0 Then
            Report_NoDues(pp)
        ElseIf Val(TxtPrintEmi.Text) > 0 Then
            Report_PrintEMI_number(pp)
        ElseIf txtPage.Text = "FULL PAGE" Or txtPage.Text = "FULL PAGE PDC" Or txtPage.Text = "FULL PAGE COMULATIVE" Or _
        txtPage.Text = "2 COLUMN" Or txtPage.Text = "2 COLUMN COMULATIVE" Then
            Report(pp)
        ElseIf txtPage.Text = "AGEING" Then
            Report_Ageing(pp)
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        ' For VIEW the method returns before the form and button panel are re-enabled, leaving
        ' only the grid enabled.
        If pp = "VIEW" Then Exit Sub
        Me.Enabled = True
        panelButton.Enabled = True
        DGV.Focus()
    End Sub

End Class
