' Sets up the data grid for a monthly ledger view and gives the form's five print-option text
' boxes shared focus colors and keyboard navigation. MonthlyViewDesign hides every grid column and
' then shows a fixed set, ordered by DisplayIndex and sized from the header labels drawn above the
' grid. The five boxes share one Enter, one Leave and one KeyDown handler. Each box also has its
' own KeyPress handler that passes the typed key and a list of allowed words to ChangeTextForAll.
Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    Sub MonthlyViewDesign()
        Dim i As Integer
        ' Hide all columns first, so only the columns set visible below appear, whatever the
        ' grid's data source added.
        For i = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next
        FormatDataGridView(DGV, StyleGrid.Regular, BackColor, "Verdana", Color.Blue, Color.DarkGreen, Color.White, 2)
        ' Alternating rows use the form's back color darkened by 10 on each channel, so a back
        ' color of (240,240,240) gives rows of (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        DGV.Columns("colDate").Visible = True
        DGV.Columns("colDate").DisplayIndex = 0
        ' Each width is taken from the matching header label, so the columns line up with the
        ' labels above the grid.
        DGV.Columns("colDate").Width = lblHedDate.Width - 5
        DGV.Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGV.Columns("purch").Visible = True
        DGV.Columns("purch").DisplayIndex = 1
        DGV.Columns("purch").Width = lblHedNo.Width
        DGV.Columns("purch").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("pr").Visible = True
        DGV.Columns("pr").DisplayIndex = 2
        DGV.Columns("pr").Width = lblHedName.Width
        DGV.Columns("pr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("netpurch").Visible = True
        DGV.Columns("netpurch").DisplayIndex = 4
        DGV.Columns("netpurch").Width = lblHedType.Width
        DGV.Columns("netpurch").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("sale").Visible = True
        DGV.Columns("sale").DisplayIndex = 7
        DGV.Columns("sale").Width = lblHedDebit.Width
        DGV.Columns("sale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("sr").Visible = True
        DGV.Columns("sr").DisplayIndex = 8
        DGV.Columns("sr").Width = lblHedCredit.Width
        DGV.Columns("sr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("netsale").Visible = True
        DGV.Columns("netsale").DisplayIndex = 8
        DGV.Columns("netsale").Width = lblHedCredit.Width
        DGV.Columns("netsale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' The balance-quantity column is shown only when stock items are maintained. Otherwise it
        ' stays hidden from the loop above.
        If Setting.MaintainStockItems = "Y" Then
            DGV.Columns("balqty").Visible = True
            DGV.Columns("balqty").DisplayIndex = 9
            DGV.Columns("balqty").Width = lblHedBalance.Width
            DGV.Columns("balqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
    End Sub
    Private Sub Image1_Click()
        Me.Enabled = False
        Me.Enabled = True
    End Sub
    'The below code will change the color and forecolor of the control when get focus and alse return to original color when leves the control on leave event
    Private Sub txtPrintAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtPrintBatch.Enter, txtQty.Enter, txtAddress.Enter, txtOthers.Enter, txtValue.Enter
        ' The sender is used late-bound, so this one handler serves all five text boxes. The Leave
        ' handler below sets the colors back when focus moves on.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAddress_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtPrintBatch.Leave, txtQty.Leave, txtAddress.Leave, txtOthers.Leave, txtValue.Leave
        sender.BackColor = Color.LemonChiffon
        sender.ForeColor = Color.Blue

    End Sub
    Private Sub txtPrintAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtPrintBatch.KeyDown, txtQty.KeyDown, txtAddress.KeyDown, txtOthers.KeyDown, txtValue.KeyDown
        '-----------------------code for Enter key work as a tab key on Form-----------------------------
        If e.KeyCode = Keys.Escape Then
            ' Escape runs the Cancel button's handler directly, as if the button had been clicked.
            btnCancel_Click(btnCancel, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter is sent on as Tab, so focus moves to the next control in tab order.
            SendKeys.Send("{Tab}") 'If enter key then automatically jump one control to other on form
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            ' Up moves focus back with Shift+Tab, but not from the control whose TabIndex is 0.
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            ' Page Down (Keys.Next) runs the View button's handler directly.
            btnView_Click(btnView, New System.EventArgs())
        End If

    End Sub
    Private Sub txtPrintBatch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtPrintBatch.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub

    Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtAddress.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
  Handles txtQty.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub
    Private Sub txtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtValue.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub
    Private Sub txtOthers_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
 Handles txtOthers.KeyPress
        ' Unlike the other four boxes, this box also accepts "ONLY" besides YES and NO.
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO,ONLY")
    End Sub
End Class
