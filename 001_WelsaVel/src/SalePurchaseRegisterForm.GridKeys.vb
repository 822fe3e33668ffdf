' Drives keyboard navigation of the register grid as a drill-down stack: myDGV_At holds the view
' kind at each depth, and myDgvIndex points at the current one. Enter and D push a deeper level
' after copying the selected row's month, year, date or ORDNO into form fields. Escape pops a
' level and refills the grid from those saved fields, so they must stay set while that level is on
' the stack. Escape at the monthly root closes the form and returns control to the main form.
' Ledger rows open a period-selection form instead of pushing a level.
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Every key goes to JetLoad_KeyDown before the handling below, so both act on the same
        ' key.
        JetLoad_KeyDown(e.KeyCode, DGV, Me)
        If e.KeyCode = Keys.Escape Then
            If myDGV_At(myDgvIndex) = "monthly" Then
                Me.Close()
                loadframe()
                My.Forms.mainform.Enabled = True
                My.Forms.mainform.Activate()
                My.Forms.mainform.Buttons.Button0.Focus()
            Else
                ' Popping exposes the level below, and its refill relies on myMonth, myOpe,
                ' fromDate and toDate still holding the values stored when that level was pushed.
                myDgvIndex -= 1
                If myDGV_At(myDgvIndex) = "monthly" Then
                    Shadow("wait")
                    FillDGV()
                    panelWait.Visible = False
                    panelShadow.Visible = False
                ElseIf myDGV_At(myDgvIndex) = "group" Then
                    Shadow("wait")
                    fill_Group()
                    panelWait.Visible = False
                    panelShadow.Visible = False
                ElseIf myDGV_At(myDgvIndex) = "daily" Then
                    Shadow("wait")
                    ' A daily level is rebuilt from the month and opening balance saved when D was
                    ' pressed.
                    If meAsDaily = True Then
                        FillDGV_Daily(myMonth, myOpe)
                    Else
                        FillDGV()
                    End If
                    panelWait.Visible = False
                    panelShadow.Visible = False
                ElseIf myDGV_At(myDgvIndex) = "ledger" Then
                    Shadow("wait")
                    fill_Group()
                    panelWait.Visible = False
                    panelShadow.Visible = False
                End If
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            '====== CODING FOR MONTHLY ===========
            If myDGV_At(myDgvIndex) = "monthly" Then
                myDgvIndex += 1
                myDGV_At(myDgvIndex) = "group"
                myMonth = DGV.Item("mth", DGV.CurrentRow.Index).Value
                myYear = DGV.Item("yr", DGV.CurrentRow.Index).Value
                Shadow("wait")
                fill_Group()
                panelWait.Visible = False
                panelShadow.Visible = False
                e.Handled = True
            ElseIf DGV.Item("typ", DGV.CurrentRow.Index).Value = "group" Then
                myDgvIndex += 1
                myDGV_At(myDgvIndex) = "group"
                ' The ORDNO is also kept per depth in myDGV_Ordno, alongside the level kind.
                myDGV_Ordno(myDgvIndex) = DGV.Item("ORDNO", DGV.CurrentRow.Index).Value
                fill_Ledger(DGV.Item("ORDNO", DGV.CurrentRow.Index).Value)
                panelWait.Visible = False
                panelShadow.Visible = False
                e.Handled = True
            ElseIf DGV.Item("typ", DGV.CurrentRow.Index).Value = "ledger" Then
                Single_ledgerid = DGV.Item("ORDNO", DGV.CurrentRow.Index).Value
                ' This form stays disabled while the period form is open, and the period form
                ' receives this form and its grid through meCallFrom and meFocusTo.
                Me.Enabled = False
                spIndex += 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = "ledger"
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).meFocusTo = Me.DGV
                newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
                newSelectPeriodForm(spIndex).myLedgerLoadAs = "SalePurTaxRegister"
                ' A ShadowForm is shown and aligned to the period form, with its own counter
                ' IndexShadow kept apart from spIndex.
                IndexShadow += 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                If meAsDaily = True Then
                    newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(Me.fromDate, "dd-MM-yyyy")
                    newSelectPeriodForm(spIndex).txtDateTo.Text = Format(Me.toDate, "dd-MM-yyyy")
                Else
                    newSelectPeriodForm(spIndex).txtDateFrom.Text = Format$(DateSerial(myYear, myMonth, 1), "dd-MM-yyyy")
                    ' Day 0 of the following month is the last day of myMonth, and DateSerial
                    ' rolls month 13 into January, so month 12 ends on the 31st.
                    newSelectPeriodForm(spIndex).txtDateTo.Text = Format$(DateSerial(myYear, myMonth + 1, 0), "dd-MM-yyyy")
                End If
                newSelectPeriodForm(spIndex).Check_Dates()
            ElseIf DGV.Item("typ", DGV.CurrentRow.Index).Value = "daily" Then
                myDgvIndex += 1
                myDGV_At(myDgvIndex) = "group"
                ' A daily row's mth holds one day, so both period bounds are set to it before the
                ' group view is filled.
                Me.fromDate = DGV.Item("mth", DGV.CurrentRow.Index).Value
                Me.toDate = DGV.Item("mth", DGV.CurrentRow.Index).Value
                fill_Group()
                panelWait.Visible = False
                panelShadow.Visible = False
                e.Handled = True
            End If
            e.Handled = True
        End If
        If e.KeyCode = Keys.D And myDGV_At(myDgvIndex) = "monthly" Then
            myDgvIndex += 1
            myDGV_At(myDgvIndex) = "daily"
            myMonth = DGV.Item("mth", DGV.CurrentRow.Index).Value
            If DGV.CurrentRow.Index > 0 Then
                ' The opening balance is the previous row's balance up to its first space, so
                ' "1500 Dr" gives "1500"; the first row opens at 0.
                myOpe = Split(DGV.Item("balance", DGV.CurrentRow.Index - 1).Value, " ")(0)
            Else
                myOpe = 0
            End If
            FillDGV_Daily(myMonth, myOpe)
            e.Handled = True
        End If
        If e.KeyCode = Keys.Right Then
            ' Right and Left each toggle between tabs 1 and 2, and reaching tab 2 moves focus to
            ' cmbGraphStyle.
            If TabControl1.SelectedIndex = 1 Then
                TabControl1.SelectedIndex = 2
                cmbGraphStyle.Focus()
            Else
                TabControl1.SelectedIndex = 1
            End If
        End If

        If e.KeyCode = Keys.Left Then
            If TabControl1.SelectedIndex = 2 Then
                TabControl1.SelectedIndex = 1
            Else
                TabControl1.SelectedIndex = 2
                cmbGraphStyle.Focus()
            End If
        End If
    End Sub
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Typed characters are forwarded as their character code.
        JetLoad_KeyPress(Asc(e.KeyChar), DGV, Me)
    End Sub

End Class
