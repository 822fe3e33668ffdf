' Runs the keyboard flow of an inline discount editor (six text boxes laid over three grids) and
' of a yes/no/quit save prompt. Enter moves focus along txtDis1, txtDis2, txtVDis1, txtVTDis1,
' txtVDis2, txtVTDis2. The box with no visible successor hides the editor and writes the values
' entered so far into the current row of the grid picked by tabControl1: 0 is DGV_item, 1 is
' DGV_comp, 2 is DGV_tax. Escape in any box hides the editor without writing, and every path that
' hides it sets tabControl1.Enabled back to True. Saving runs Update_Transaction behind a wait
' display, then closes through btnQuit_Click, which hands focus back to newTranForm(TFindex).
Partial Public Class TransactionSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' First box of the chain; Enter either passes focus on or, if it is the only box shown,
    ''' commits just the dis1 column.
    ''' </summary>
    Private Sub txtDis1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDis1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Successors are tested in chain order and the first visible one gets focus, so hidden
            ' boxes are skipped; txtVTDis1 is never tested here because it follows txtVDis1.
            If txtDis2.Visible Then
                txtDis2.Focus()
            ElseIf txtVDis1.Visible Then
                txtVDis1.Focus()
            ElseIf txtVDis2.Visible Then
                txtVDis2.Focus()
            Else
                ' No later box is visible, so this is the last field of the editor: hide all six
                ' boxes and write back only what this box covers.
                txtDis1.Visible = False
                txtDis2.Visible = False
                txtVDis1.Visible = False
                txtVTDis1.Visible = False
                txtVDis2.Visible = False
                txtVTDis2.Visible = False
                tabControl1.Enabled = True
                If tabControl1.SelectedIndex = 0 Then
                    ' Val reads the leading number and Format pads it to three decimals, e.g.
                    ' "12.5" gives "12.500", "7x" gives "7.000" and empty or non-numeric text
                    ' gives "0.000". CurrentRow must not be Nothing here.
                    DGV_item.Item("dis1", DGV_item.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    ' Moves to the "name" cell of the next row only when one exists; on the last
                    ' row the current cell stays where it was.
                    If DGV_item.Rows.Count > DGV_item.CurrentRow.Index + 1 Then
                        DGV_item.CurrentCell = DGV_item.Rows(DGV_item.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_item.Focus()
                ElseIf tabControl1.SelectedIndex = 1 Then
                    DGV_comp.Item("dis1", DGV_comp.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    If DGV_comp.Rows.Count > DGV_comp.CurrentRow.Index + 1 Then
                        DGV_comp.CurrentCell = DGV_comp.Rows(DGV_comp.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_comp.Focus()
                ElseIf tabControl1.SelectedIndex = 2 Then
                    DGV_tax.Item("dis1", DGV_tax.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    If DGV_tax.Rows.Count > DGV_tax.CurrentRow.Index + 1 Then
                        DGV_tax.CurrentCell = DGV_tax.Rows(DGV_tax.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_tax.Focus()
                End If
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape drops the edit: nothing is written to the grid, the boxes are hidden and
            ' focus returns to the grid of the selected tab.
            txtDis1.Visible = False
            txtDis2.Visible = False
            txtVDis1.Visible = False
            txtVTDis1.Visible = False
            txtVDis2.Visible = False
            txtVTDis2.Visible = False
            tabControl1.Enabled = True
            If tabControl1.SelectedIndex = 0 Then
                DGV_item.Focus()
            ElseIf tabControl1.SelectedIndex = 1 Then
                DGV_comp.Focus()
            ElseIf tabControl1.SelectedIndex = 2 Then
                DGV_tax.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second percentage box; on commit it writes both dis1 and dis2, because txtDis1 was
    ''' necessarily passed through first.
    ''' </summary>
    Private Sub txtDis2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDis2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same skip rule as txtDis1, starting one step later in the chain.
            If txtVDis1.Visible Then
                txtVDis1.Focus()
            ElseIf txtVDis2.Visible Then
                txtVDis2.Focus()
            Else
                txtDis1.Visible = False
                txtDis2.Visible = False
                txtVDis1.Visible = False
                txtVTDis1.Visible = False
                txtVDis2.Visible = False
                txtVTDis2.Visible = False
                tabControl1.Enabled = True
                If tabControl1.SelectedIndex = 0 Then
                    ' Both columns use the same Val plus "0.000" conversion, so a blank txtDis2
                    ' stores "0.000" rather than leaving the cell empty.
                    DGV_item.Item("dis1", DGV_item.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    DGV_item.Item("dis2", DGV_item.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                    If DGV_item.Rows.Count > DGV_item.CurrentRow.Index + 1 Then
                        DGV_item.CurrentCell = DGV_item.Rows(DGV_item.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_item.Focus()
                ElseIf tabControl1.SelectedIndex = 1 Then
                    DGV_comp.Item("dis1", DGV_comp.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    DGV_comp.Item("dis2", DGV_comp.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                    If DGV_comp.Rows.Count > DGV_comp.CurrentRow.Index + 1 Then
                        DGV_comp.CurrentCell = DGV_comp.Rows(DGV_comp.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_comp.Focus()
                ElseIf tabControl1.SelectedIndex = 2 Then
                    DGV_tax.Item("dis1", DGV_tax.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    DGV_tax.Item("dis2", DGV_tax.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                    If DGV_tax.Rows.Count > DGV_tax.CurrentRow.Index + 1 Then
                        DGV_tax.CurrentCell = DGV_tax.Rows(DGV_tax.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_tax.Focus()
                End If
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            txtDis1.Visible = False
            txtDis2.Visible = False
            txtVDis1.Visible = False
            txtVTDis1.Visible = False
            txtVDis2.Visible = False
            txtVTDis2.Visible = False
            tabControl1.Enabled = True
            If tabControl1.SelectedIndex = 0 Then
                DGV_item.Focus()
            ElseIf tabControl1.SelectedIndex = 1 Then
                DGV_comp.Focus()
            ElseIf tabControl1.SelectedIndex = 2 Then
                DGV_tax.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter always goes to txtVTDis1 without a visibility check, so txtVDis1 and txtVTDis1 act as
    ''' one pair and the commit for that pair happens in txtVTDis1.
    ''' </summary>
    Private Sub txtVDis1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVDis1.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtVTDis1.Focus()

        ElseIf e.KeyCode = Keys.Escape Then
            txtDis1.Visible = False
            txtDis2.Visible = False
            txtVDis1.Visible = False
            txtVTDis1.Visible = False
            txtVDis2.Visible = False
            txtVTDis2.Visible = False
            tabControl1.Enabled = True
            If tabControl1.SelectedIndex = 0 Then
                DGV_item.Focus()

            ElseIf tabControl1.SelectedIndex = 1 Then
                DGV_comp.Focus()

            ElseIf tabControl1.SelectedIndex = 2 Then
                DGV_tax.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Closes the first value/text pair; commits four columns unless the second pair (txtVDis2) is
    ''' visible.
    ''' </summary>
    Private Sub txtVTDis1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVTDis1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtVDis2.Visible Then
                txtVDis2.Focus()

            Else
                txtDis1.Visible = False
                txtDis2.Visible = False
                txtVDis1.Visible = False
                txtVTDis1.Visible = False
                txtVDis2.Visible = False
                txtVTDis2.Visible = False
                tabControl1.Enabled = True

                If tabControl1.SelectedIndex = 0 Then
                    ' The two percentage columns are rewritten too, so the row always gets every
                    ' field shown up to this point in the chain.
                    DGV_item.Item("dis1", DGV_item.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    DGV_item.Item("dis2", DGV_item.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                    ' Value columns use two decimals, e.g. "3.456" becomes "3.46" after Format
                    ' rounds.
                    DGV_item.Item("Vdis1", DGV_item.CurrentRow.Index).Value = Format(Val(txtVDis1.Text), "0.00")
                    ' The text half of the pair is stored exactly as typed, with no Val or Format
                    ' step.
                    DGV_item.Item("VTdis1", DGV_item.CurrentRow.Index).Value = txtVTDis1.Text
                    If DGV_item.Rows.Count > DGV_item.CurrentRow.Index + 1 Then
                        DGV_item.CurrentCell = DGV_item.Rows(DGV_item.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_item.Focus()

                ElseIf tabControl1.SelectedIndex = 1 Then
                    DGV_comp.Item("dis1", DGV_comp.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    DGV_comp.Item("dis2", DGV_comp.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                    DGV_comp.Item("Vdis1", DGV_comp.CurrentRow.Index).Value = Format(Val(txtVDis1.Text), "0.00")
                    DGV_comp.Item("VTdis1", DGV_comp.CurrentRow.Index).Value = txtVTDis1.Text
                    If DGV_comp.Rows.Count > DGV_comp.CurrentRow.Index + 1 Then
                        DGV_comp.CurrentCell = DGV_comp.Rows(DGV_comp.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_comp.Focus()

                ElseIf tabControl1.SelectedIndex = 2 Then
                    DGV_tax.Item("dis1", DGV_tax.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                    DGV_tax.Item("dis2", DGV_tax.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                    DGV_tax.Item("Vdis1", DGV_tax.CurrentRow.Index).Value = Format(Val(txtVDis1.Text), "0.00")
                    DGV_tax.Item("VTdis1", DGV_tax.CurrentRow.Index).Value = txtVTDis1.Text
                    If DGV_tax.Rows.Count > DGV_tax.CurrentRow.Index + 1 Then
                        DGV_tax.CurrentCell = DGV_tax.Rows(DGV_tax.CurrentRow.Index + 1).Cells("name")
                    End If
                    DGV_tax.Focus()
                End If
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            txtDis1.Visible = False
            txtDis2.Visible = False
            txtVDis1.Visible = False
            txtVTDis1.Visible = False
            txtVDis2.Visible = False
            txtVTDis2.Visible = False
            tabControl1.Enabled = True
            If tabControl1.SelectedIndex = 0 Then
                DGV_item.Focus()
            ElseIf tabControl1.SelectedIndex = 1 Then
                DGV_comp.Focus()
            ElseIf tabControl1.SelectedIndex = 2 Then
                DGV_tax.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each typed character's code goes to ChangeTextForAll with this box and the option string
    ''' "L,U"; txtVTDis2 makes the same call, so both text fields of the pairs are handled alike.
    ''' </summary>
    Private Sub txtVTDis1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVTDis1.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "L,U")
    End Sub

    ''' <summary>
    ''' Like txtVDis1: Enter always passes to its text partner txtVTDis2, and Escape discards the
    ''' edit.
    ''' </summary>
    Private Sub txtVDis2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVDis2.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtVTDis2.Focus()

        ElseIf e.KeyCode = Keys.Escape Then
            txtDis1.Visible = False
            txtDis2.Visible = False
            txtVDis1.Visible = False
            txtVTDis1.Visible = False
            txtVDis2.Visible = False
            txtVTDis2.Visible = False
            tabControl1.Enabled = True
            If tabControl1.SelectedIndex = 0 Then
                DGV_item.Focus()
            ElseIf tabControl1.SelectedIndex = 1 Then
                DGV_comp.Focus()
            ElseIf tabControl1.SelectedIndex = 2 Then
                DGV_tax.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Last box of the chain, so Enter always commits and writes all six columns of the current
    ''' row.
    ''' </summary>
    Private Sub txtVTDis2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVTDis2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The boxes are hidden before the grid is written; the writes read only the boxes'
            ' Text, which hiding leaves unchanged.
            txtDis1.Visible = False
            txtDis2.Visible = False
            txtVDis1.Visible = False
            txtVTDis1.Visible = False
            txtVDis2.Visible = False
            txtVTDis2.Visible = False
            tabControl1.Enabled = True
            If tabControl1.SelectedIndex = 0 Then
                DGV_item.Item("dis1", DGV_item.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                DGV_item.Item("dis2", DGV_item.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                DGV_item.Item("Vdis1", DGV_item.CurrentRow.Index).Value = Format(Val(txtVDis1.Text), "0.00")
                DGV_item.Item("VTdis1", DGV_item.CurrentRow.Index).Value = txtVTDis1.Text
                ' The second pair follows the same rule as the first: value formatted to "0.00",
                ' text stored raw.
                DGV_item.Item("Vdis2", DGV_item.CurrentRow.Index).Value = Format(Val(txtVDis2.Text), "0.00")
                DGV_item.Item("VTdis2", DGV_item.CurrentRow.Index).Value = txtVTDis2.Text
                If DGV_item.Rows.Count > DGV_item.CurrentRow.Index + 1 Then
                    DGV_item.CurrentCell = DGV_item.Rows(DGV_item.CurrentRow.Index + 1).Cells("name")
                End If
                DGV_item.Focus()
            ElseIf tabControl1.SelectedIndex = 1 Then
                DGV_comp.Item("dis1", DGV_comp.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                DGV_comp.Item("dis2", DGV_comp.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                DGV_comp.Item("Vdis1", DGV_comp.CurrentRow.Index).Value = Format(Val(txtVDis1.Text), "0.00")
                DGV_comp.Item("VTdis1", DGV_comp.CurrentRow.Index).Value = txtVTDis1.Text
                DGV_comp.Item("Vdis2", DGV_comp.CurrentRow.Index).Value = Format(Val(txtVDis2.Text), "0.00")
                DGV_comp.Item("VTdis2", DGV_comp.CurrentRow.Index).Value = txtVTDis2.Text
                If DGV_comp.Rows.Count > DGV_comp.CurrentRow.Index + 1 Then
                    DGV_comp.CurrentCell = DGV_comp.Rows(DGV_comp.CurrentRow.Index + 1).Cells("name")
                End If
                DGV_comp.Focus()
            ElseIf tabControl1.SelectedIndex = 2 Then
                DGV_tax.Item("dis1", DGV_tax.CurrentRow.Index).Value = Format(Val(txtDis1.Text), "0.000")
                DGV_tax.Item("dis2", DGV_tax.CurrentRow.Index).Value = Format(Val(txtDis2.Text), "0.000")
                DGV_tax.Item("Vdis1", DGV_tax.CurrentRow.Index).Value = Format(Val(txtVDis1.Text), "0.00")
                DGV_tax.Item("VTdis1", DGV_tax.CurrentRow.Index).Value = txtVTDis1.Text
                DGV_tax.Item("Vdis2", DGV_tax.CurrentRow.Index).Value = Format(Val(txtVDis2.Text), "0.00")
                DGV_tax.Item("VTdis2", DGV_tax.CurrentRow.Index).Value = txtVTDis2.Text
                If DGV_tax.Rows.Count > DGV_tax.CurrentRow.Index + 1 Then
                    DGV_tax.CurrentCell = DGV_tax.Rows(DGV_tax.CurrentRow.Index + 1).Cells("name")
                End If
                DGV_tax.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            txtDis1.Visible = False
            txtDis2.Visible = False
            txtVDis1.Visible = False
            txtVTDis1.Visible = False
            txtVDis2.Visible = False
            txtVTDis2.Visible = False
            tabControl1.Enabled = True
            If tabControl1.SelectedIndex = 0 Then
                DGV_item.Focus()
            ElseIf tabControl1.SelectedIndex = 1 Then
                DGV_comp.Focus()
            ElseIf tabControl1.SelectedIndex = 2 Then
                DGV_tax.Focus()

            End If
        End If
    End Sub

    Private Sub txtVTDis2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVTDis2.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "L,U")
    End Sub

    ''' <summary>
    ''' Shared by the three prompt buttons; sender is typed Object, so ForeColor and BackColor are
    ''' reached by late binding on whichever button raised the event.
    ''' </summary>
    Private Sub btn_Enter(sender As Object, e As EventArgs) Handles btnYes.Enter, btnNo.Enter, btnQuit.Enter
        ' The focused button is shown as white on blue; btn_Leave restores blue on white, so at
        ' most one button looks highlighted.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btn_Leave(sender As Object, e As EventArgs) Handles btnYes.Leave, btnNo.Leave, btnQuit.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    Private Sub btn_KeyDown(sender As Object, e As KeyEventArgs) Handles btnYes.KeyDown, btnNo.KeyDown, btnQuit.KeyDown

        ' Escape on any prompt button acts as "No": the prompt closes and editing resumes, with
        ' nothing saved.
        If e.KeyCode = Keys.Escape Then btnNo_Click(btnNo, New System.EventArgs)
    End Sub

    'save changes
    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        ' The prompt panels are hidden first so they do not remain on screen behind the wait
        ' display.
        panelShadow.Visible = False
        panelSave.Visible = False
        ' Close is called before Show, so any wait display still open from an earlier run is
        ' closed before it is shown again.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Updating Transaction"
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Update_Transaction runs on this same thread, so these explicit Refresh calls make the
        ' message and the forms paint before the work starts; without them the "Updating
        ' Transaction" text could stay undrawn until it finishes.
        pleasewaitform.Refresh()
        Me.Refresh()
        WaitShadow.Refresh()
        Update_Transaction()
        ' Both wait forms are closed only after Update_Transaction returns, and then the form
        ' closes the same way as the Quit button.
        pleasewaitform.Close()
        WaitShadow.Close()
        btnQuit_Click(btnQuit, New System.EventArgs)
    End Sub

    'dont save changes
    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        ' Leaves the data untouched: the prompt is hidden, the tabs are re-enabled and focus goes
        ' back to the grid of the selected tab (index 0, 1 or 2).
        panelShadow.Visible = False
        panelSave.Visible = False
        tabControl1.Enabled = True
        If tabControl1.SelectedIndex = 0 Then
            DGV_item.Focus()
        ElseIf tabControl1.SelectedIndex = 1 Then
            DGV_comp.Focus()
        ElseIf tabControl1.SelectedIndex = 2 Then
            DGV_tax.Focus()
        End If
    End Sub

    'close form
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click

        ' Close does not end this method, so the lines after it still run: ShadowForm is closed as
        ' well, then newTranForm(TFindex) is enabled again and its DGV gets focus.
        Me.Close()
        ShadowForm.Close()
        newTranForm(TFindex).Enabled = True

        newTranForm(TFindex).DGV.Focus()
    End Sub
End Class
