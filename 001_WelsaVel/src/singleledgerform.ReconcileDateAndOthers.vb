' Handles the inline date editor TxtRecDate that sits over the grid DGV, plus two option boxes in
' panelOthers. Pressing Enter writes the typed date, or NULL for non-date text, to the rdate field
' of the matching vouchers row. It then adjusts the running myRecDebit/myRecCredit totals and
' their counts by whether the row's date enters or leaves the myFromDate–myToDate window. After
' that it recomputes the balance, refreshes the labels and returns focus to the grid. Validating
' enforces the dd-MM-yyyy form before Enter's branches see the text.
Imports System.Data.OleDb
Imports System.Globalization

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form



    Private Sub TxtRecDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtRecDate.KeyDown
        ' Escape closes the editor without touching the database, the totals or the grid cell.
        If e.KeyCode = Keys.Escape Then
            TxtRecDate.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            Return
        End If

        If e.KeyCode = Keys.Enter AndAlso IsDate(TxtRecDate.Text) Then
            Using con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            ' OleDb binds parameters by position, so the three AddWithValue calls must stay in the
            ' same order as the ? placeholders; their names are ignored.
            Dim cmd As New OleDbCommand With {.Connection = con, .CommandText = "update vouchers set rdate=? WHERE pcode=? and voucher=? "}
            cmd.Parameters.AddWithValue("@rdate", Convert.ToDateTime(TxtRecDate.Text))
            cmd.Parameters.AddWithValue("@pcode", MyPartyCode)
            cmd.Parameters.AddWithValue("@vch", DGV.Rows(DGV.CurrentRow.Index).Cells("colVoucher").Value)
            cmd.ExecuteNonQuery()
            con.Close()
            End Using
            ' The grid's rdate cell still holds the old value here, because it is overwritten only
            ' after the totals are adjusted. A row is added when its old date was missing or
            ' outside the window and the new date is inside. When both dates are inside or both
            ' are outside, the totals are left unchanged so the row is not counted twice.
            If ((Not IsDate(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value)) Or (IsDate(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) AndAlso (Convert.ToDateTime(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) < myFromDate Or Convert.ToDateTime(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) > myToDate))) AndAlso Convert.ToDateTime(TxtRecDate.Text) >= myFromDate AndAlso Convert.ToDateTime(TxtRecDate.Text) <= myToDate Then
                ' A "-" in colDebit marks a credit row and a "-" in colCredit marks a debit row.
                ' Commas are stripped before Val, so "1,250.50" counts as 1250.5.
                If DGV.Rows(DGV.CurrentRow.Index).Cells("colDebit").Value = "-" Then
                    myRecCredit += Val(Replace(DGV.Rows(DGV.CurrentRow.Index).Cells("colCredit").Value, ",", ""))
                    myRecCreditCount += 1
                ElseIf DGV.Rows(DGV.CurrentRow.Index).Cells("colCredit").Value = "-" Then
                    myRecDebit += Val(Replace(DGV.Rows(DGV.CurrentRow.Index).Cells("colDebit").Value, ",", ""))
                    myRecDebitCount += 1
                End If
            ElseIf IsDate(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) AndAlso Convert.ToDateTime(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) >= myFromDate AndAlso Convert.ToDateTime(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) <= myToDate AndAlso (Convert.ToDateTime(TxtRecDate.Text) < myFromDate Or Convert.ToDateTime(TxtRecDate.Text) > myToDate) Then
                If DGV.Rows(DGV.CurrentRow.Index).Cells("colDebit").Value = "-" Then
                    myRecCredit -= Val(Replace(DGV.Rows(DGV.CurrentRow.Index).Cells("colCredit").Value, ",", ""))
                    myRecCreditCount -= 1
                ElseIf DGV.Rows(DGV.CurrentRow.Index).Cells("colCredit").Value = "-" Then
                    myRecDebit -= Val(Replace(DGV.Rows(DGV.CurrentRow.Index).Cells("colDebit").Value, ",", ""))
                    myRecDebitCount -= 1
                End If
            End If

            ' The format mask is "0." followed by Setting.Deci zeros. With Deci = 2 this gives
            ' "0.00", so 1250.5 shows as "1250.50".
            LblRecOpening.Text = Format(Val(myRecOpening), "0." & New String("0"c, Setting.Deci)) & " " & Trim(myRecOpType)
            LblRecDebit.Text = Format(Val(myRecDebit), "0." & New String("0"c, Setting.Deci)) & "   "
            LblRecCredit.Text = Format(Val(myRecCredit), "0." & New String("0"c, Setting.Deci)) & "   "
            ' For a Dr opening the balance is opening + debit − credit, and a negative result is
            ' labelled Cr. For example, 100 + 50 − 200 = −50 shows as "-50.00 Cr". The Cr branch
            ' mirrors this, so 100 + 0 − 300 = −200 is labelled Dr.
            If myRecOpType = "Dr" Then
                myRecBalance = myRecOpening + myRecDebit - myRecCredit
                If myRecBalance < 0 Then
                    myRecBalType = "Cr"
                Else
                    myRecBalType = "Dr"
                End If
            Else
                myRecBalance = myRecOpening + myRecCredit - myRecDebit
                If myRecBalance > 0 Then
                    myRecBalType = "Cr"
                Else
                    myRecBalType = "Dr"
                End If
            End If
            LblRecBalance.Text = Format(Val(myRecBalance), "0." & New String("0"c, Setting.Deci)) & " " & Trim(myRecBalType)
            LblRecDebitCount.Text = myRecDebitCount
            LblRecCreditCount.Text = myRecCreditCount

            ' Updating the cell only now keeps the comparisons above working against the previous
            ' date.
            DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value = TxtRecDate.Text
            TxtRecDate.Visible = False
            DGV.Enabled = True
            ' On the last row Rows(index + 1) throws; the exception is swallowed, so the current
            ' cell stays where it is.
            Try
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colDate")
            Catch ex As Exception
            End Try
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso Not IsDate(TxtRecDate.Text) Then
            ' Non-date text, including an empty box, clears rdate in the database by writing
            ' DBNull.
            Using con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Dim cmd As New OleDbCommand With {.Connection = con, .CommandText = "update vouchers set rdate=? WHERE pcode=? and voucher=? "}
            cmd.Parameters.AddWithValue("@rdate", DBNull.Value)
            cmd.Parameters.AddWithValue("@pcode", MyPartyCode)
            cmd.Parameters.AddWithValue("@vch", DGV.Rows(DGV.CurrentRow.Index).Cells("colVoucher").Value)
            cmd.ExecuteNonQuery()
            con.Close()
            End Using
            ' Only a row whose old date lay inside the window was counted, so only that case is
            ' subtracted before the labels are recomputed.
            If IsDate(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) AndAlso Convert.ToDateTime(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) >= myFromDate AndAlso Convert.ToDateTime(DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value) <= myToDate Then
                If DGV.Rows(DGV.CurrentRow.Index).Cells("colDebit").Value = "-" Then
                    myRecCredit -= Val(Replace(DGV.Rows(DGV.CurrentRow.Index).Cells("colCredit").Value, ",", ""))
                    myRecCreditCount -= 1
                ElseIf DGV.Rows(DGV.CurrentRow.Index).Cells("colCredit").Value = "-" Then
                    myRecDebit -= Val(Replace(DGV.Rows(DGV.CurrentRow.Index).Cells("colDebit").Value, ",", ""))
                    myRecDebitCount -= 1
                End If
                LblRecOpening.Text = Format(Val(myRecOpening), "0." & New String("0"c, Setting.Deci)) & " " & Trim(myRecOpType)
                LblRecDebit.Text = Format(Val(myRecDebit), "0." & New String("0"c, Setting.Deci)) & "   "
                LblRecCredit.Text = Format(Val(myRecCredit), "0." & New String("0"c, Setting.Deci)) & "   "
                If myRecOpType = "Dr" Then
                    myRecBalance = myRecOpening + myRecDebit - myRecCredit
                    If myRecBalance < 0 Then
                        myRecBalType = "Cr"
                    Else
                        myRecBalType = "Dr"
                    End If
                Else
                    myRecBalance = myRecOpening + myRecCredit - myRecDebit
                    If myRecBalance > 0 Then
                        myRecBalType = "Cr"
                    Else
                        myRecBalType = "Dr"
                    End If
                End If
                LblRecBalance.Text = Format(Val(myRecBalance), "0." & New String("0"c, Setting.Deci)) & " " & Trim(myRecBalType)
                LblRecDebitCount.Text = myRecDebitCount
                LblRecCreditCount.Text = myRecCreditCount
            End If

            ' Blanking the cell makes a later edit of this row treat it as having no date, so a
            ' new in-window date is added again.
            DGV.Rows(DGV.CurrentRow.Index).Cells("rdate").Value = String.Empty
            TxtRecDate.Visible = False
            DGV.Enabled = True
            Try
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colDate")
            Catch ex As Exception
            End Try
            DGV.Focus()
        End If
    End Sub

    Private Sub TxtRecDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtRecDate.Validating
        ' Text that IsDate rejects skips this check, so Enter can still take the clearing branch.
        If IsDate(TxtRecDate.Text) Then
            Dim mydate As Date
            ' Text that IsDate accepts must also match dd-MM-yyyy exactly. Otherwise the message
            ' is shown, validation is cancelled and focus is kept in the box.
            If Not Date.TryParseExact(TxtRecDate.Text, "dd-MM-yyyy", Nothing, DateTimeStyles.AdjustToUniversal, mydate) Then
                MsgBox("PLEASE FEED A VALID DATE")
                e.Cancel = True
                TxtRecDate.Focus()
            Else
                ' The date returned by Check_DateFromValidated replaces the parsed one and is
                ' written back in dd-MM-yyyy form.
                mydate = transactionmodule.Check_DateFromValidated(mydate)
                TxtRecDate.Text = Format(mydate, "dd-MM-yyyy")
            End If
        End If
    End Sub

    Private Sub TxtRecDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRecDate.Validated
        ' Set after every successful validation; nothing in these handlers resets it.
        RecDateValidated = True
    End Sub

    Private Sub txtOthers_Enter(sender As Object, e As EventArgs) Handles txtOthers.Enter, txtLast.Enter
        ' sender is typed Object, so BackColor and ForeColor are resolved late-bound at run time.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtOthers_Leave(sender As Object, e As EventArgs) Handles txtOthers.Leave, txtLast.Leave
        sender.BackColor = panelOthers.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtOthers_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOthers.KeyDown, txtLast.KeyDown
        ' TabIndex tells the two boxes apart: 0 is txtOthers and 1 is txtLast. Each passes its own
        ' comma-separated list of choices to ChangeTextForAll.
        If sender.TabIndex = 0 Then
            ChangeTextForAll(Me, e.KeyCode, txtOthers, "YES,NO")
        ElseIf sender.TabIndex = 1 Then
            ChangeTextForAll(Me, e.KeyCode, txtLast, "ONE YEAR,ALL YEAR,NO")
        End If
        ' Up on txtLast returns to txtOthers, and Down or Enter on txtOthers moves to txtLast, so
        ' focus runs between the two boxes.
        If e.KeyCode = Keys.Up And sender.TabIndex = 1 Then
            txtOthers.Focus()
        ElseIf (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And sender.TabIndex = 0 Then
            txtLast.Focus()
        ElseIf e.KeyCode = Keys.Enter And sender.TabIndex = 1 Then
        End If
    End Sub

End Class
