' Handles the keyboard for the form's three grids and the text boxes laid over them. Arrow keys
' cycle the three tabs, Escape quits, Enter shows the discount boxes on the current row, and
' Insert on the first tab shows a rate box. Typed characters build an uppercase prefix in
' lblSearch that jumps to the first row whose name starts with it. Showing the discount boxes
' disables tabControl1, and Escape in txtRate re-enables it. Enter in txtRate writes the rate back
' to DGV_item.
Partial Public Class TransactionSummeryForm
    Inherits System.Windows.Forms.Form

    Private Sub DGV_item_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_item.KeyDown, DGV_comp.KeyDown, DGV_tax.KeyDown
        If e.KeyCode = Keys.Escape Then btnQuit_Click(btnQuit, New EventArgs) : Exit Sub
        If e.KeyCode = Keys.Right Then
            ' With three tabs, Right on index 2 wraps to 0, and Left below wraps 0 to 2. The
            ' search prefix is cleared because it belongs to the grid that was left.
            If tabControl1.SelectedIndex = 2 Then tabControl1.SelectedIndex = 0 Else tabControl1.SelectedIndex += 1
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.Left Then
            If tabControl1.SelectedIndex = 0 Then tabControl1.SelectedIndex = 2 Else tabControl1.SelectedIndex -= 1
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.Enter Then
            txtDis1.Text = sender.Item("dis1", sender.CurrentRow.Index).Value
            ' The box's top is the current row's offset from the first visible row times 24, plus
            ' the grid and panel tops, plus 24. With row 7 and first visible row 5, that is 48
            ' plus both tops plus 24.
            txtDis1.Top = ((sender.CurrentRow.Index - sender.FirstDisplayedScrollingRowIndex) * 24) + sender.Top + panelMain.Top + 24
            txtDis1.Visible = True
            ' The second item discount box appears only when setting.ItemDisc is "2".
            If setting.ItemDisc = "2" Then
                txtDis2.Top = ((sender.CurrentRow.Index - sender.FirstDisplayedScrollingRowIndex) * 24) + sender.Top + panelMain.Top + 24
                txtDis2.Text = sender.Item("dis2", sender.CurrentRow.Index).Value
                txtDis2.Visible = True
            End If

            ' Each volume discount pair appears unless its setting is "N".
            If Not setting.VolumeDis1 = "N" Then

                txtVDis1.Top = ((sender.CurrentRow.Index - sender.FirstDisplayedScrollingRowIndex) * 24) + sender.Top + panelMain.Top + 24
                txtVDis1.Text = sender.Item("Vdis1", sender.CurrentRow.Index).Value
                txtVDis1.Visible = True

                txtVTDis1.Top = ((sender.CurrentRow.Index - sender.FirstDisplayedScrollingRowIndex) * 24) + sender.Top + panelMain.Top + 24
                txtVTDis1.Text = sender.Item("VTdis1", sender.CurrentRow.Index).Value
                txtVTDis1.Visible = True

            End If
            If Not setting.VolumeDis2 = "N" Then

                txtVDis2.Top = ((sender.CurrentRow.Index - sender.FirstDisplayedScrollingRowIndex) * 24) + sender.Top + panelMain.Top + 24
                txtVDis2.Text = sender.Item("Vdis2", sender.CurrentRow.Index).Value
                txtVDis2.Visible = True

                txtVTDis2.Top = ((sender.CurrentRow.Index - sender.FirstDisplayedScrollingRowIndex) * 24) + sender.Top + panelMain.Top + 24
                txtVTDis2.Text = sender.Item("VTdis2", sender.CurrentRow.Index).Value
                txtVTDis2.Visible = True

            End If

            txtDis1.Focus()
            tabControl1.Enabled = False
            ' Marking Enter handled stops the grid from also acting on the key, while txtDis1
            ' holds focus.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Insert And tabControl1.SelectedIndex = 0 Then
            txtRate.Text = sender.Item("rate", sender.CurrentRow.Index).Value
            txtRate.Top = ((sender.CurrentRow.Index - sender.FirstDisplayedScrollingRowIndex) * 24) + sender.Top + panelMain.Top + 24
            txtRate.Visible = True
            txtRate.Focus()
        End If
    End Sub

    Private Sub DGV_All_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_item.KeyPress, DGV_comp.KeyPress, DGV_tax.KeyPress
        Dim i As Integer
        Dim l, xx As Integer

        i = Asc(e.KeyChar)

        ' JetLoad_KeyPress gets every key code before the search filtering below.
        JetLoad_KeyPress(i, sender, Me)

        ' The multiselect keys and control codes such as 19 (Ctrl+S) never touch
        ' the search text.
        If Not (meLoadAs = "multiselect" And i = 32) And Not (meLoadAs = "multiselect" And i = 42) And Not (meLoadAs = "multiselect" And i = 45) And Not (meLoadAs = "multiselect" And i = 43) And Not (meLoadAs = "multiselect" And i = 47) And i <> 19 And i <> 1 And i <> 22 And i <> 5 And i <> 20 And i <> 24 And i <> 4 Then
            ' Enter and Escape leave the search text untouched. Backspace drops one character.
            If i <> 13 And i <> 27 Then
                If i = 8 Then
                    l = Len(Me.lblSearch.Text)
                    If l > 0 Then Me.lblSearch.Text = Strings.Left(Me.lblSearch.Text, l - 1)
                ElseIf Not (i = 27 Or i = 13 Or i = 18) Then
                    Me.lblSearch.Text = UCase(Me.lblSearch.Text & Chr(i))
                End If

                If Not (i = 27 Or i = 13 Or i = 18) Then
                    Dim j As Integer
                    l = Len(Me.lblSearch.Text)
                    Dim y As String = String.Empty
                    ' This is a linear scan, and the first row whose name begins with the prefix
                    ' wins. For example, with "AB" typed, a row named "ABC" matches.
                    For j = 0 To sender.Rows.Count - 1
                        If Mid(sender.Item("name", j).Value, 1, l) = Me.lblSearch.Text Then
                            sender.Rows(j).Selected = True
                            sender.CurrentCell = sender.Rows(j).Cells("name")
                            ' This scrolls so the match is the fourth visible row. Matches in rows
                            ' 0 to 3 keep the top at 0.
                            sender.FirstDisplayedScrollingRowIndex = IIf(j > 3, j - 3, 0)
                            xx = 1
                            Exit For
                        End If
                    Next

                    ' xx stays 0 when nothing matched. The l > 0 check skips the message once the
                    ' prefix is empty.
                    If xx <> 1 And l > 0 Then
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = sender
                        MessageForm.msg1 = "Sorry !"
                        MessageForm.msg2 = Trim(Me.lblSearch.Text)
                        MessageForm.msg3 = "Not found"
                        MessageForm.Show()

                        ' Dropping the character that failed keeps the search text at the longest
                        ' prefix that still matched.
                        l = Len(Me.lblSearch.Text)
                        If l > 0 Then Me.lblSearch.Text = Strings.Left(Me.lblSearch.Text, l - 1)
                    End If
                End If
            End If
            ' The reset only runs for keys inside this block. Ctrl+S (19) skips the block, so it
            ' keeps its code for the check below.
            i = 0
        End If
        ' Ctrl+S disables the tabs, calls Shadow("save") and hands focus to btnYes.
        If i = 19 Then
            tabControl1.Enabled = False
            Shadow("save")
            btnYes.Focus()
        End If

    End Sub

    Private Sub txtDis1_Enter(sender As Object, e As EventArgs) Handles txtDis1.Enter, txtDis2.Enter, txtVDis2.Enter, txtVTDis2.Enter, txtVTDis1.Enter, txtVDis1.Enter, txtRate.Enter
        ' Entered boxes turn white on blue, and on leave they go back to dim gray.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtDis1_Leave(sender As Object, e As EventArgs) Handles txtDis1.Leave, txtDis2.Leave, txtVDis2.Leave, txtVTDis2.Leave, txtVTDis1.Leave, txtVDis1.Leave, txtRate.Leave
        sender.ForeColor = Color.White
        sender.BackColor = Color.DimGray
    End Sub

    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tabControl1.SelectedIndex = 0 Then
                ' Val reads the leading number of the text, so non-numeric input stores 0.
                DGV_item.Item("rate", DGV_item.CurrentRow.Index).Value = Val(txtRate.Text)

                ' The cursor moves to the next row's name cell only when a next row exists.
                If DGV_item.Rows.Count > DGV_item.CurrentRow.Index + 1 Then
                    DGV_item.CurrentCell = DGV_item.Rows(DGV_item.CurrentRow.Index + 1).Cells("name")
                End If
            End If
            txtRate.Visible = False
            DGV_item.Focus()

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape hides the box without writing its text to the grid.
            txtRate.Visible = False
            tabControl1.Enabled = True
            DGV_item.Focus()
        End If
    End Sub

End Class
