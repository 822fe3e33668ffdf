' Handles the keyboard flow of the stock-value filter panel and the buttons that close it, open a
' single-item ledger, or cancel back to the main form. Enter moves focus along a fixed chain:
' value-on, with-tax, sign (only when visible), type, batch equal, batch not, batch at, MRP, then
' the OK button. Several boxes pass their keystrokes, with a comma-separated option list, to
' ChangeTextForAll. OK hides the filter and shadow panels, rebuilds either the grouped or the full
' list, and returns focus to the grid. Accept fills a ledger form in the next slot of
' newSingleItemLedgerForm from the current grid row.
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    Private Sub txtStockValueOn_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStockValueOn.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' The option list is passed before the Enter check, so the key goes to ChangeTextForAll
        ' before focus moves on.
        ChangeTextForAll(Me, KeyAscii, txtStockValueOn, "A-RATE,B-RATE,C-RATE,D-RATE,E-RATE,F-RATE,G-RATE,H-RATE,I-RATE,M.R.P.,PUR.RATE,COST+EXTRA")
        If KeyAscii = 13 Then
            txtStockWithTax.Focus()
        End If
    End Sub

    Private Sub txtStockWithTax_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStockWithTax.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtStockWithTax, "YES,NO")
        If KeyAscii = 13 Then
            ' The sign box is skipped when hidden, so Enter jumps straight to the OK button.
            If TxtStockSign.Visible = True Then
                TxtStockSign.Focus()
            Else
                btnValueOk.Focus()
            End If
        End If
    End Sub

    Private Sub txtStockSign_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtStockSign.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, TxtStockSign, ">,<,=,<>")
        If KeyAscii = 13 Then
            txtStockType.Focus()
        End If
    End Sub

    Private Sub txtStockType_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStockType.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtBatchEquel.Focus()
        End If
    End Sub

    Private Sub txtBatchEquel_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBatchEquel.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBatchNot.Focus()
        End If
    End Sub

    Private Sub txtBatchNot_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBatchNot.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBatchAt.Focus()
        End If
    End Sub

    Private Sub txtBatchAt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBatchAt.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtMrp.Focus()
        End If
        ' Unlike the other boxes, this one passes e.KeyCode rather than an ASCII value, and it
        ' does so after the Enter check, so ChangeTextForAll runs even after focus has moved to
        ' txtMrp.
        ChangeTextForAll(Me, e.KeyCode, txtBatchAt, "Exact,In Start,Anywhere")
    End Sub

    Private Sub txtMrp_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMrp.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnValueOk.Focus()
        End If
    End Sub

    Private Sub btnValueOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueOk.Click
        panelFilter.Visible = False
        panelShadow.Visible = False

        ' The grouped list is used only when all three conditions hold. For example, a myLoadList
        ' ending in "tax" always rebuilds the full list, whatever the setting. VB's And evaluates
        ' every operand here.
        If Strings.Right(myLoadList, 3) <> "tax" And (Setting.GroupWiseStockStatus = "Y" Or Setting.GroupWiseStockStatus = "S") And meGroupWise = "YES" Then
            updateGroupList()
        Else
            updateAlllist()
        End If
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnValueCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValueCancel.Click
        Me.Close()
        ' These calls still run after Close, restoring the main form and putting focus on its
        ' first button.
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' The masked date text may be incomplete or not a valid date; nothing is opened in that case.
        Dim fromDate As DateTime
        Dim toDate As DateTime
        If Not DateTime.TryParse(txtDateFrom.Text, fromDate) OrElse Not DateTime.TryParse(txtDateTo.Text, toDate) Then
            MsgBox("Invalid date")
            Exit Sub
        End If
        ' The slot index is advanced first. If silIndex is 2, the new form goes to slot 3.
        silIndex = silIndex + 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        newSingleItemLedgerForm(silIndex).myFromDate = fromDate
        newSingleItemLedgerForm(silIndex).myToDate = toDate
        newSingleItemLedgerForm(silIndex).myStore = myStore
        newSingleItemLedgerForm(silIndex).myStoreName = (myStoreName)
        newSingleItemLedgerForm(silIndex).myItemCode = MyItem.Code
        newSingleItemLedgerForm(silIndex).myItemName = (MyItem.Billname)
        ' This reads the grid's current row, so a row must be selected before Accept is clicked.
        newSingleItemLedgerForm(silIndex).myItemPack = DGV.Item("pack", DGV.CurrentRow.Index).Value

        ' Only lists whose name ends in "batch" carry a batch number into the ledger. Others pass
        ' empty strings.
        If Strings.Right(myLoadList, 5) = "batch" Then
            newSingleItemLedgerForm(silIndex).myBatchSearch = "yes"
            newSingleItemLedgerForm(silIndex).myBatch = DGV.Item("batchno", DGV.CurrentRow.Index).Value
        Else
            newSingleItemLedgerForm(silIndex).myBatchSearch = ""
            newSingleItemLedgerForm(silIndex).myBatch = ""
        End If
        newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name
        newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        ' The ledger is shown only if loading produced rows. This form stays disabled while the
        ' ledger is open.
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            Me.Enabled = False

            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        Else
            newSingleItemLedgerForm(silIndex).Close()
            ' Undoes the earlier increment so the slot is reused. In the example above, silIndex
            ' goes from 3 back to 2.
            silIndex = silIndex - 1
            panelSelectPeriod.Visible = False
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the period and print cancel buttons. It hides both panels and the shadow, then
    ''' re-enables the grid.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, btnPrintCancel.Click
        panelSelectPeriod.Visible = False
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

End Class
