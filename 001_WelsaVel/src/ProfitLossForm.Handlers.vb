Imports System.Data.OleDb

Partial Friend Class ProfitLossForm
    Inherits System.Windows.Forms.Form

    ''' <summary>The focused grid shows its selection in the form's colours (as the balance sheet's grids).</summary>
    Private Sub DGV_PL_Enter(sender As Object, e As EventArgs) Handles DGV_GP.Enter, DGV_GL.Enter, DGV_EX.Enter, DGV_IN.Enter
        sender.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        sender.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
        MainMdi.ssCommand.Text = "Enter-Group Details          F2-Period and Stock Value          Ctrl+P-Print  OR  Export"
    End Sub

    Private Sub DGV_PL_Leave(sender As Object, e As EventArgs) Handles DGV_GP.Leave, DGV_GL.Leave, DGV_EX.Leave, DGV_IN.Leave
        sender.DefaultCellStyle.SelectionBackColor = colorMybaseBack
        sender.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Enter on a group opens its details (Load_GroupDetails, as DGV_Detail's Enter does); F2
    ''' opens the period and stock value panel; Escape closes the account.
    ''' </summary>
    Private Sub DGV_PL_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_GP.KeyDown, DGV_GL.KeyDown, DGV_EX.KeyDown, DGV_IN.KeyDown
        Dim g As DataGridView = CType(sender, DataGridView)
        JetLoad_KeyDown(e.KeyCode, g, Me)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            plInd = plInd - 1
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.F2 Then
            g.Enabled = False
            panelValue.Visible = True
            panelValue.BringToFront()
            txtDateFrom.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso g.CurrentRow IsNot Nothing Then
            e.Handled = True
            If Trim(g.Item("ordno", g.CurrentRow.Index).Value & String.Empty).Length = 0 Then Exit Sub
            checkloadgroup_profit = Trim(g.Item("name", g.CurrentRow.Index).Value & String.Empty)
            arrnoPL = arrnoPL + 1
            ordnoArrayPL(arrnoPL) = Trim(g.Item("ordno", g.CurrentRow.Index).Value & String.Empty)
            Load_GroupDetails()
            If DGV_Detail.Rows.Count > 0 Then
                align_Group()
                DGV_Detail.Focus()
            Else
                arrnoPL = arrnoPL - 1
            End If
        End If
    End Sub

    ''' <summary>The boxes of the print and period panels show the selection colours while the cursor is in them.</summary>
    Private Sub txtPL_Enter(sender As Object, e As EventArgs) Handles txtSales.Enter, txtPurchase.Enter, txtExp.Enter, TxtPrintBalanceOnly.Enter,
                                                                        txtDateFrom.Enter, txtDateTo.Enter, txtValueOn.Enter, txtOpening.Enter, txtMonth.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
        SendKeys.Send("{Home}")
    End Sub

    Private Sub txtPL_Leave(sender As Object, e As EventArgs) Handles txtSales.Leave, txtPurchase.Leave, txtExp.Leave, TxtPrintBalanceOnly.Leave,
                                                                        txtDateFrom.Leave, txtDateTo.Leave, txtValueOn.Leave, txtOpening.Leave, txtMonth.Leave
        sender.BackColor = colorMybaseBack
        sender.ForeColor = colorMybaseTextFore
    End Sub

    Private Sub btnPL_Enter(sender As Object, e As EventArgs) Handles btnView.Enter, btnPrint.Enter, btnExcel.Enter, btnCancelPrint.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPL_Leave(sender As Object, e As EventArgs) Handles btnView.Leave, btnPrint.Leave, btnExcel.Leave, btnCancelPrint.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Print panel: Escape closes it as Cancel does, Up goes back a box, Enter moves on (from the last box to View).</summary>
    Private Sub txtPrintPanel_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSales.KeyDown, txtPurchase.KeyDown, txtExp.KeyDown, TxtPrintBalanceOnly.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancelPrint_Click(btnCancelPrint, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Up Then
            Me.SelectNextControl(sender, False, True, True, True)
        ElseIf e.KeyCode = Keys.Enter Then
            If sender Is TxtPrintBalanceOnly Then btnView.Focus() Else Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>The panels' choice boxes take only their choices (ChangeTextForAll).</summary>
    Private Sub txtPLChoice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSales.KeyPress, txtPurchase.KeyPress, txtExp.KeyPress, TxtPrintBalanceOnly.KeyPress,
                                                                                      txtValueOn.KeyPress, txtOpening.KeyPress, txtMonth.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then e.Handled = True : Exit Sub
        Dim choices As String = If(sender Is txtValueOn, "PUR.RATE,L.P.RATE,M.R.P.,A-RATE,B-RATE,C-RATE,D-RATE,E-RATE,F-RATE,G-RATE,H-RATE,I-RATE",
                                If(sender Is txtSales Or sender Is txtPurchase Or sender Is txtExp, "GROUP WISE,GROUP + LEDGER", "YES,NO"))
        ChangeTextForAll(Me, KeyAscii, DirectCast(sender, TextBox), choices)
        e.Handled = True
    End Sub

    ''' <summary>Closes the period panel and gives the account's grid the keys back.</summary>
    Private Sub Close_PanelValue()
        panelValue.Visible = False
        DGV_GP.Enabled = True : DGV_GL.Enabled = True : DGV_EX.Enabled = True : DGV_IN.Enabled = True
        DGV_GP.Focus()
    End Sub

    ''' <summary>
    ''' Period panel: Enter walks the dates (each checked on leaving), the stock value and the two
    ''' options; Enter on the last recomputes the account for the period (update_StockValue).
    ''' Escape closes the panel, Up goes back a box.
    ''' </summary>
    Private Sub txtValue_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtValueOn.KeyDown, txtOpening.KeyDown, txtMonth.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close_PanelValue()
        ElseIf e.KeyCode = Keys.Up Then
            Me.SelectNextControl(sender, False, True, True, True)
        ElseIf e.KeyCode = Keys.Enter Then
            e.Handled = True
            If sender Is txtMonth Then
                Close_PanelValue()
                update_StockValue()
                DGV_GP.Focus()
            ElseIf sender Is txtDateFrom Or sender Is txtDateTo Then
                dateValidated = False
                Me.SelectNextControl(sender, True, True, True, True)
                If Not dateValidated Then sender.Focus()
            Else
                Me.SelectNextControl(sender, True, True, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A date must be a date; one outside the financial year takes its day and month in the
    ''' year's other end (as the balance sheet's period boxes do).
    ''' </summary>
    Private Sub txtDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating, txtDateTo.Validating
        Dim box As MaskedTextBox = CType(sender, MaskedTextBox)
        If Not IsDate(box.Text) Then
            MsgBox("PLEASE FEED A VALID DATE") : e.Cancel = True : Return
        End If
        Dim dt As Date = Convert.ToDateTime(box.Text)
        If dt < financialyearfrom Then
            box.Text = Mid(box.Text, 1, 5) & Year(financialyearto)
        ElseIf dt > financialyearto Then
            box.Text = Mid(box.Text, 1, 5) & Year(financialyearfrom)
        End If
    End Sub

    Private Sub txtDate_Validated(sender As Object, e As EventArgs) Handles txtDateFrom.Validated, txtDateTo.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Enter keeps the typed closing stock for the month row it stands over (its glmonth row, as
    ''' Load_StockInHand reads it); Escape leaves it unchanged.
    ''' </summary>
    Private Sub txtClosingStock_KeyDown(sender As Object, e As KeyEventArgs) Handles txtClosingStock.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim r As DataGridViewRow = DGV_Detail.CurrentRow
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Dim cmd As New OleDbCommand("update glmonth set debit=?, credit=0 where code=? and rough1=?", cn)
                cmd.Parameters.AddWithValue("@debit", Val(txtClosingStock.Text))
                cmd.Parameters.AddWithValue("@code", r.Cells("ordno").Value & String.Empty)
                cmd.Parameters.AddWithValue("@rough1", r.Cells("rough1").Value)
                cmd.ExecuteNonQuery()
            End Using
            r.Cells("closing").Value = Format(Val(txtClosingStock.Text), "0.00")
            r.Cells("drcr").Value = "Dr"
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            e.Handled = True
            txtClosingStock.Visible = False
            DGV_Detail.Enabled = True
            DGV_Detail.Focus()
        End If
    End Sub

End Class
