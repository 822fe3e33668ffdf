Partial Public Class BarcodePrintForm

    ''' <summary>
    ''' The totals of the list (all quantities, and those of ticked lines), kept by the enabled
    ''' Timer1 and after each change, as LedgerLabelPrntForm keeps its own. Print and View stay off
    ''' while no ticked line has a quantity.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        labelTOTqty = 0
        labelSelTotQty = 0
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV("check", i).Value = True Then labelSelTotQty += Val(DGV("qty", i).Value & String.Empty)
            labelTOTqty += Val(DGV("qty", i).Value & String.Empty)
        Next
        lblSelQty.Text = labelSelTotQty
        lblTotQty.Text = labelTOTqty
        btnPrint.Enabled = labelSelTotQty > 0
        btnView.Enabled = labelSelTotQty > 0
    End Sub

    ''' <summary>The heading's box ticks or unticks every line (Checked has already toggled on Click).</summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        For i As Integer = 0 To DGV.Rows.Count - 1
            DGV("check", i).Value = CheckBox1.Checked
        Next
        Timer1_Tick(Timer1, EventArgs.Empty)
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
    End Sub

    ''' <summary>A click toggles the line's tick.</summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        DGV("check", DGV.CurrentRow.Index).Value = Not (DGV("check", DGV.CurrentRow.Index).Value = True)
        Timer1_Tick(Timer1, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' F11 cycles the stock filter (all, available, not available) and reloads the item list, as
    ''' LedgerLabelPrntForm does; Escape leaves the form; other keys go on to KeyPress.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If DGV.Rows.Count > 0 AndAlso DGV.CurrentRow IsNot Nothing Then X = DGV.CurrentRow.Index
        If e.KeyCode = Keys.F11 AndAlso LoadListFrom <> "transaction" AndAlso LoadListFrom <> "orderform" Then
            myStock = If(myStock = "all", "available", If(myStock = "available", "notavailable", "all"))
            loadItems()
        ElseIf e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, EventArgs.Empty)
        End If
        If e.KeyCode <> Keys.Left And e.KeyCode <> Keys.Right And e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down And e.KeyCode <> Keys.PageDown And e.KeyCode <> Keys.PageUp Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' + ticks the line with one label and moves down, - unticks it (quantity 0), * and / do so for
    ''' every line, Enter opens the quantity box over the line, Ctrl+P (16) opens the print panel;
    ''' other characters search the list by the start of fldName, as LedgerLabelPrntForm's list does.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim k As Integer = Asc(e.KeyChar)
        e.Handled = True
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim r As Integer = DGV.CurrentRow.Index
        If k = 43 Or k = 45 Then
            DGV("check", r).Value = (k = 43)
            DGV("qty", r).Value = If(k = 43, 1, 0)
            If r < DGV.Rows.Count - 1 Then DGV.CurrentCell = DGV.Rows(r + 1).Cells(fldName)
            Timer1_Tick(Timer1, EventArgs.Empty)
        ElseIf k = 42 Or k = 47 Then
            For i As Integer = 0 To DGV.Rows.Count - 1
                DGV("check", i).Value = (k = 42)
                DGV("qty", i).Value = If(k = 42, 1, 0)
            Next
            CheckBox1.Checked = (k = 42)
            Timer1_Tick(Timer1, EventArgs.Empty)
        ElseIf k = 13 Then
            myRow = r
            txtQty.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
            DGV.Enabled = False
            panelBarcodePrint.Enabled = False
            txtQty.Visible = True
            txtQty.Text = DGV("qty", r).Value & String.Empty
            txtQty.Focus()
        ElseIf k = 16 And lblSearch.Text.Trim.Length = 0 Then
            pbPrint_Click(pbPrint, EventArgs.Empty)
        ElseIf k = 8 Then
            If lblSearch.Text.Length > 0 Then lblSearch.Text = lblSearch.Text.Substring(0, lblSearch.Text.Length - 1)
        ElseIf k >= 32 Then
            lblSearch.Text = UCase(lblSearch.Text & e.KeyChar)
            Dim found = myDt.Select("SUBSTRING(" & fldName & ",1," & lblSearch.Text.Length & ")='" & lblSearch.Text.Replace("'", "''") & "'", "srno")
            If found.Length > 0 Then
                DGV.CurrentCell = DGV.Rows(CInt(found(0)("srno"))).Cells(fldName)
            Else
                MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                lblSearch.Text = lblSearch.Text.Substring(0, lblSearch.Text.Length - 1)
            End If
        End If
    End Sub

    Private Sub txtQty_Enter(sender As Object, e As EventArgs) Handles txtQty.Enter
        txtQty.BackColor = colorMybaseSelectedBack
        txtQty.ForeColor = colorMybaseSelectedFore
        txtQty.SelectAll()
    End Sub

    Private Sub txtQty_Leave(sender As Object, e As EventArgs) Handles txtQty.Leave
        txtQty.BackColor = Color.WhiteSmoke
        txtQty.ForeColor = colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Enter puts the number of labels on the line (above 0 also ticks it) and moves down; Escape
    ''' leaves the line as it was. Only digits and Backspace are typed.
    ''' </summary>
    Private Sub txtQty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQty.KeyPress
        Dim k As Integer = Asc(e.KeyChar)
        If k = 13 Or k = 27 Then
            If k = 13 Then
                DGV("qty", CInt(myRow)).Value = Val(txtQty.Text)
                If Val(txtQty.Text) > 0 Then DGV("check", CInt(myRow)).Value = True
            End If
            txtQty.Visible = False
            DGV.Enabled = True
            panelBarcodePrint.Enabled = True
            If k = 13 AndAlso myRow < DGV.Rows.Count - 1 Then DGV.CurrentCell = DGV.Rows(myRow + 1).Cells(fldName)
            DGV.Focus()
            Timer1_Tick(Timer1, EventArgs.Empty)
        End If
        e.Handled = (k < 48 Or k > 57) And k <> 8
    End Sub
End Class
