' Drives keyboard entry for the new-year carry-forward options and holds two steps that rewrite
' tables over the NewConStr connection. Every option box runs its key through ChangeTextForAll
' with the choices "Yes,No". Enter moves focus along a fixed chain of boxes ending at btnYes, and
' Up goes back with Shift+Tab. Escape closes the form in one of two ways, depending on meLoadAs.
' LedgerClosingbal and Outstanding read each box's Yes/No text and need NewConStr already open,
' because ExecuteNonQuery does not open a connection itself.
Imports System.Data.OleDb
Partial Friend Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One Escape handler serves every option box, and character code 27 is Escape. When meLoadAs
    ''' is "newyear", ShadowForm stays up and is realigned to GateWayFrom. Otherwise the shadow
    ''' closes, loadframe runs, and mainform is re-enabled with focus on Buttons.Button0.
    ''' </summary>
    Private Sub txtIssue_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRecieve.KeyPress, txtPurScrapeWaste.KeyPress, txtPurReturn.KeyPress, txtPurChallan.KeyPress, txtIssue.KeyPress, txtSaleScrapewaste.KeyPress, txtSalereturn.KeyPress, txtSaleChallan.KeyPress, txtItemnotinTransaction.KeyPress, txtPNotInTransaction.KeyPress, txtScrapeWaste.KeyPress, txtItemClosingBal.KeyPress, txtOutstanding.KeyPress, txtLedgerClosingbal.KeyPress, txtPurOrder.KeyPress, txtSaleOrder.KeyPress
        If Asc(e.KeyChar) = 27 Then
            If meLoadAs = "newyear" Then
                Me.Close()
                ShadowForm.Show()
                ShadowForm.ShadoAlign(GateWayFrom)
            Else
                Me.Close()
                ShadowForm.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every KeyDown handler below follows this pattern. The key goes to ChangeTextForAll first,
    ''' then Enter jumps to a named box and Up steps back one control in tab order.
    ''' </summary>
    Private Sub txtLedgerClosingbal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLedgerClosingbal.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtOutstanding.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtOutstanding_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOutstanding.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            ' Unlike its neighbours, Enter here sends Tab instead of focusing a named box, so the
            ' next field depends on the form's tab order.
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtItemClosingBal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemClosingBal.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtScrapeWaste.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtScrapeWaste_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScrapeWaste.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            ' If txtPNotInTransaction is hidden, Enter here ends the chain by calling _Call, and
            ' the boxes from txtPNotInTransaction through txtPurOrder are skipped.
            If Not txtPNotInTransaction.Visible Then
                Call _Call()
            Else
                txtPNotInTransaction.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtPNotInTransaction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPNotInTransaction.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtItemnotinTransaction.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtItemnotinTransaction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemnotinTransaction.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtSaleChallan.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtSaleChallan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleChallan.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtSalereturn.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtSalereturn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalereturn.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtSaleScrapewaste.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtSaleScrapewaste_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleScrapewaste.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtIssue.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtIssue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIssue.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtPurChallan.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtPurChallan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurChallan.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtPurReturn.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtPurReturn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurReturn.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtPurScrapeWaste.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtPurScrapeWaste_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurScrapeWaste.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtRecieve.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtRecieve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRecieve.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtSaleOrder.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtSaleOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleOrder.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtPurOrder.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtPurOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurOrder.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            ' txtPurOrder is the last box in the chain, so Enter hands focus to the confirm
            ' button.
            btnYes.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtDateTo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Enter
        ' sender is typed Object, so these colour settings bind late at run time. Home then puts
        ' the caret at the start of the date.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
        SendKeys.Send("{Home}") : Exit Sub
    End Sub
    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        ' An invalid date shows a message and sends focus back to the box. The colours are reset
        ' in either case.
        If IsDate(txtDateTo.Text) = True Then
        Else
            MsgBox("PLEASE FEED A VALID DATE") : txtDateTo.Focus()
        End If
        sender.BackColor = PanelFinanceDetail.BackColor
        sender.ForeColor = Color.Black
    End Sub


    ''' <summary>
    ''' When the ledger closing option is "Yes", this carries balances forward. It first reads
    ''' acgroup rows with ordno 'J' and a positive balance, then zeroes every ledger whose ORDNO
    ''' starts with J. Next it copies balance into opening for all ledgers, clears debit and credit,
    ''' empties glmonth, and finally overrides ledger id '167'. The order matters: J ledgers are
    ''' zeroed before the copy, so they open at 0, and the '167' override comes last so the copy
    ''' cannot overwrite it. For example, a ledger with balance 500 and baltype Dr opens with 500
    ''' Dr, while one with ORDNO 'J7' and balance 300 opens with 0.
    ''' </summary>
    Function LedgerClosingbal() As Boolean
        Dim str As String = String.Empty
        Dim cmd As New OleDbCommand

        If txtLedgerClosingbal.Text = "Yes" Then
            str = String.Empty
            str = "select * from acgroup where ordno='J' and balance>0 "
            cmd = New OleDbCommand(str, NewConStr)
            Dim da As New OleDbDataAdapter(cmd)
            Dim dtaccloseacc As New DataTable
            ' acgroup is read before any ledger update runs, and the result is used only at the
            ' final step.
            da.Fill(dtaccloseacc)

            ' Both statements test the first character of ORDNO. The function is named SUBSTRING
            ' or MID depending on the DataFrom setting, because the two SQL dialects spell it
            ' differently.
            If DataFrom = "server" Then
                str = String.Empty
                str = "UPDATE LedgerName SET opening=0,BALANCE=0,DEBIT=0,CREDIT=0 WHERE substring(ORDNO,1,1)='J' "
            Else
                str = String.Empty
                str = "UPDATE LedgerName SET opening=0,BALANCE=0,DEBIT=0,CREDIT=0 WHERE mid(ORDNO,1,1)='J' "
            End If

            cmd = New OleDbCommand(str, NewConStr)
            cmd.ExecuteNonQuery()

            str = String.Empty
            ' BALANCE itself is left alone here, so a ledger outside J starts the year with
            ' balance equal to its new opening.
            str = "UPDATE LedgerName SET opening=balance,optype=baltype "
            cmd = New OleDbCommand(str, NewConStr)
            cmd.ExecuteNonQuery()

            str = String.Empty
            str = "UPDATE LedgerName SET DEBIT=0,CREDIT=0"
            cmd = New OleDbCommand(str, NewConStr)
            cmd.ExecuteNonQuery()

            str = String.Empty
            str = "delete from glmonth "
            cmd = New OleDb.OleDbCommand(str, NewConStr)
            cmd.ExecuteNonQuery()

            ' Only the first matching acgroup row is used, even if several match. Its values are
            ' joined into the SQL text. For example, a balance of 1200 with baltype Cr gives
            ' "opening=1200, optype='Cr' WHERE id='167'".
            If dtaccloseacc.Rows.Count > 0 Then
                str = String.Empty
                str = "UPDATE ledgername SET opening=" & dtaccloseacc.Rows(0)("balance") & ", " & _
                      "optype='" & dtaccloseacc.Rows(0)("baltype") & "' " & _
                     "WHERE id='167' "
                cmd = New OleDbCommand(str, NewConStr)
                cmd.ExecuteNonQuery()
            End If
        Else
            str = String.Empty
            ' With "No", nothing carries forward: opening, balance, debit and credit become 0 on
            ' every ledger. optype and glmonth are not touched in this branch.
            str = "UPDATE LedgerName SET opening=0,BALANCE=0,DEBIT=0,CREDIT=0"
            cmd = New OleDbCommand(str, NewConStr)
            cmd.ExecuteNonQuery()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Both branches empty pendings and pend on the new connection. "Yes" then calls
    ''' GetOutstanding, passing the old-year connection first and the new one second.
    ''' </summary>
    Function Outstanding() As Boolean
        Dim str As String = String.Empty
        Dim cmd As New OleDbCommand
        If txtOutstanding.Text = "Yes" Then
            cmd = New OleDbCommand
            cmd.Connection = NewConStr
            cmd.CommandText = "delete from pendings "
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = NewConStr
            cmd.CommandText = "delete from pend"
            cmd.ExecuteNonQuery()

            ' This runs only after both deletes, so the pendings and pend tables are already empty
            ' when it starts.
            Call GetOutstanding(oldCon, NewConStr)
        Else
            cmd = New OleDbCommand
            cmd.Connection = NewConStr
            cmd.CommandText = "delete from pendings"
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = NewConStr
            cmd.CommandText = "delete from pend"
            cmd.ExecuteNonQuery()
        End If

        ' The result is True in both branches. Any failed statement throws an exception instead of
        ' returning False.
        Return True
    End Function


End Class
