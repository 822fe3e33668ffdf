''' <summary>
''' The order panel's events (panelOrder: the Sph and Cyl ranges, start and end, of the lens
''' batches to label): Order ticks the listed batches whose powers fall in both ranges, one label
''' each; Quit closes the panel.
''' </summary>
Partial Public Class BarcodePrintForm

    ''' <summary>
    ''' Styles the order panel's boxes and buttons while they have focus, moves between its boxes by
    ''' keyboard, and applies or cancels the Sph and Cyl filter. The Order click ticks matching
    ''' rows, calls Timer1_Tick, and then always closes the panel through the Quit handler, so both
    ''' ways out return focus to DGV.
    ''' </summary>
    Private Sub txtOrder_Enter(sender As Object, e As EventArgs) Handles txtSphStart.Enter, txtSph.Enter, txtCylStart.Enter, txtCyl.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub txtOrder_Leave(sender As Object, e As EventArgs) Handles txtSphStart.Leave, txtSph.Leave, txtCylStart.Leave, txtCyl.Leave
        sender.BackColor = Color.WhiteSmoke : sender.ForeColor = Color.FromArgb(0, 0, 192)
    End Sub

    ''' <summary>Enter moves to the next box (the last to Order), Up back, Escape quits.</summary>
    Private Sub txtOrder_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSphStart.KeyDown, txtSph.KeyDown, txtCylStart.KeyDown, txtCyl.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnOrderQuit_Click(btnOrderQuit, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Enter Then
            ' txtCyl is the last box, so Enter jumps to the Order button; any other box moves
            ' forward within panelOrder, wrapping round.
            If sender Is txtCyl Then btnOrderGrid.Focus() Else panelOrder.SelectNextControl(sender, True, True, False, True)
        ElseIf e.KeyCode = Keys.Up Then
            panelOrder.SelectNextControl(sender, False, True, False, True)
        End If
    End Sub

    Private Sub btnOrder_Enter(sender As Object, e As EventArgs) Handles btnOrderGrid.Enter, btnOrderQuit.Enter
        sender.BackColor = Color.Navy : sender.ForeColor = Color.White
    End Sub

    Private Sub btnOrder_Leave(sender As Object, e As EventArgs) Handles btnOrderGrid.Leave, btnOrderQuit.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Navy
    End Sub

    Private Sub btnOrderGrid_Click(sender As Object, e As EventArgs) Handles btnOrderGrid.Click
        ' If the grid lacks either column, nothing is ticked, but the panel still closes below.
        If DGV.Columns.Contains("sph") AndAlso DGV.Columns.Contains("cyl") Then
            ' Min and Max let either end be typed first, and blank text counts as 0: start -2 and
            ' end blank give the range -2 to 0.
            Dim sph1 As Double = Math.Min(Val(txtSphStart.Text), Val(txtSph.Text)), sph2 As Double = Math.Max(Val(txtSphStart.Text), Val(txtSph.Text))
            Dim cyl1 As Double = Math.Min(Val(txtCylStart.Text), Val(txtCyl.Text)), cyl2 As Double = Math.Max(Val(txtCylStart.Text), Val(txtCyl.Text))
            For i As Integer = 0 To DGV.Rows.Count - 1
                ' Empty text in a cell reads as 0, so that row is ticked only when 0 lies inside
                ' the range.
                Dim s As Double = Val(DGV("sph", i).Value & String.Empty), c As Double = Val(DGV("cyl", i).Value & String.Empty)
                ' The bounds are inclusive, so a batch at exactly Sph -2 and Cyl 0 is ticked for
                ' the range above.
                If s >= sph1 And s <= sph2 And c >= cyl1 And c <= cyl2 Then
                    ' Rows outside the ranges keep their earlier tick and qty; nothing is cleared.
                    DGV("check", i).Value = True
                    DGV("qty", i).Value = 1
                End If
            Next
            Timer1_Tick(Timer1, EventArgs.Empty)
        End If
        btnOrderQuit_Click(btnOrderQuit, EventArgs.Empty)
    End Sub

    Private Sub btnOrderQuit_Click(sender As Object, e As EventArgs) Handles btnOrderQuit.Click
        panelOrder.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

End Class
