' Handles the period panel, where the user enters a From and To date in dd-MM-yyyy form before the
' register loads. Accept loads the order grid for sale or purchase and the accounts grid for any
' other meLoadAs; Cancel closes the form and hands control back to the main form. Each date box's
' Validating handler rejects text it cannot parse and keeps focus there, and the dateValidated
' flag lets the Enter handlers tell whether focus really moved on.
Imports System.ComponentModel

Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The period panel (Shadow("select") from the menu): Accept hides it and lists the invoices of the
    ''' period (the messages when the form is not a sale or purchase import); Cancel goes back to the menu.
    ''' </summary>
    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        panelSelectperiod.Visible = False
        panelShadow.Visible = False
        ' Any meLoadAs other than sale or purchase falls to the accounts grid.
        If meLoadAs = "sale" Or meLoadAs = "purchase" Then
            Load_DGV_Order()
            DGV.Focus()
        Else
            Load_DGV_Accounts()
            DGV_Accounts.Focus()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
        Call loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub btnAccept_Enter(sender As Object, e As EventArgs) Handles btnAccept.Enter, btnCancel.Enter
        ' sender is late-bound, so one handler serves both buttons.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnAccept_Leave(sender As Object, e As EventArgs) Handles btnAccept.Leave, btnCancel.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub txtDateFrom_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Enter moves on only when the date was accepted (its Validated ran); Escape cancels.</summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            dateValidated = False
            txtDateTo.Focus()
            If dateValidated = False Then txtDateFrom.Focus()
        End If
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            dateValidated = False
            ' Moving focus to btnAccept validates txtDateTo. If Validating cancels, Validated
            ' never runs, so the flag stays False and focus is put back.
            btnAccept.Focus()
            If dateValidated = False Then txtDateTo.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub

    Private Sub txtDateFrom_Validating(sender As Object, e As CancelEventArgs) Handles txtDateFrom.Validating
        Dim vDate As Date
        If Not Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            ' Cancelling keeps focus in the box until the text parses.
            e.Cancel = True
            Exit Sub
        End If
        txtDateFrom.Text = Format(Check_DateFromValidated(vDate), "dd-MM-yyyy")
        Try
            ' If From is later than To, To is set equal to From so the range never runs backwards.
            ' A To box that cannot be converted throws, and the empty Catch leaves it unchanged.
            If Convert.ToDateTime(txtDateFrom.Text, DateCulture) > Convert.ToDateTime(txtDateTo.Text, DateCulture) Then txtDateTo.Text = txtDateFrom.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDateTo_Validating(sender As Object, e As CancelEventArgs) Handles txtDateTo.Validating
        Dim vDate As Date
        If Not Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            Exit Sub
        End If
        Dim vFrom As Date
        ' The parse result is ignored, so an unreadable From leaves vFrom at its default,
        ' Date.MinValue.
        Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vFrom)
        txtDateTo.Text = Format(Check_DateToValidated(vDate, vFrom), "dd-MM-yyyy")
    End Sub

    Private Sub txtDateTo_Validated(sender As Object, e As EventArgs) Handles txtDateTo.Validated
        ' This runs only after Validating finished without cancelling.
        dateValidated = True
    End Sub

End Class
