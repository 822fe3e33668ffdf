' Keyboard and delete handling for the job list grid. DGV_KeyPress works with typed characters.
' Plus, minus, space, star and slash mark or clear the colCheck boxes. Other printable characters
' build lblSearch, which filters myDt into a new DataView using the column chosen by SearchIn.
' Ctrl+F cycles that column, Ctrl+P prints, Ctrl+R opens the report and Ctrl+D deletes.
' DGV_KeyDown takes Escape, Enter, F-keys, Home and End. _Delete removes checked rows from the
' mdis and dis tables and then refills the grid through DGV_Fill.
Imports System.Data.OleDb
Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        ' This branch is left empty on purpose. Ctrl+P (16), Ctrl+D (4) and Ctrl+F (6) are not
        ' typed into the search and are acted on near the end of this handler.
        If keyAscii = 16 Or keyAscii = 4 Or keyAscii = 6 Then
        ElseIf keyAscii = 43 Or keyAscii = 45 Or keyAscii = 32 Or keyAscii = 42 Or keyAscii = 47 Then
            ' Plus checks the current row and steps down to the next row's colCheck cell, so
            ' holding the key checks consecutive rows. On the last row it checks without moving.
            If keyAscii = 43 AndAlso DGV.CurrentRow IsNot Nothing Then
                DGV.Item("colCheck", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                    DGV.Focus()
                End If
            End If
            ' Minus is the mirror of plus: it clears the current row's box and steps down one row.
            If keyAscii = 45 AndAlso DGV.CurrentRow IsNot Nothing Then
                DGV.Item("colCheck", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                    DGV.Focus()
                End If
            End If
            ' Space flips the current box and steps down, like plus and minus.
            If keyAscii = 32 AndAlso DGV.CurrentRow IsNot Nothing Then
                If DGV.Item("colCheck", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("colCheck", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("colCheck", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("colCheck")
                    DGV.Focus()
                End If
            End If
            ' Star and slash set or clear every row the grid now shows. After a search these are
            ' only the rows left by the current filter, not all of myDt.
            If keyAscii = 42 Then
                Dim I As Integer
                For I = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("colCheck").Value = True
                Next
            ElseIf keyAscii = 47 Then
                Dim I As Integer
                For I = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("colCheck").Value = False
                Next
            End If

        ElseIf Not keyAscii = 13 And Not keyAscii = 27 Then
            Dim lastChar As Integer

            ' Backspace trims one character and then falls through to re-filter on the shorter
            ' text. An already empty label stays empty.
            If keyAscii = 8 Then
                lastChar = Len(lblSearch.Text)
                If lastChar > 0 Then
                    lblSearch.Text = Strings.Left(lblSearch.Text, lastChar - 1)
                End If
            ElseIf Not (keyAscii = 27 Or keyAscii = 13 Or keyAscii = 37 Or keyAscii = 18 Or keyAscii = 91) Then
                ' % and [ stay out: the view's LIKE filter below reads them as pattern characters.
                lblSearch.Text = UCase(lblSearch.Text & Chr(keyAscii))
            End If

            If Not (keyAscii = 27 Or keyAscii = 13 Or keyAscii = 37 Or keyAscii = 18 Or keyAscii = 91) Then
                Dim searchLen As Integer, searched_Acode As String
                Dim tmpFp As DataView
                searchLen = Len(Trim(lblSearch.Text))

                ' Single quotes are doubled so a name such as O'NEIL becomes O''NEIL inside the
                ' quoted filter literal.
                Dim searchText As String = UCase(lblSearch.Text).Replace("'", "''")
                ' The "any" pattern is the default. Any SearchIn value without its own branch
                ' below, such as "salman", or "pt" when AskPatient is not "Y", searches searchtext
                ' this way.
                searched_Acode = String.Empty
                searched_Acode = " (searchtext like '%" & searchText & "%') "

                If SearchIn = "any" Then
                    searched_Acode = " (searchtext like '%" & searchText & "%') "
                ElseIf SearchIn = "name" Then
                    ' Name and patient searches match from the start of the field, the others
                    ' anywhere in it. For example, SearchIn "name" with text "SMI" gives the
                    ' filter " (lname like 'SMI%') ".
                    searched_Acode = " (lname like '" & searchText & "%') "
                ElseIf SearchIn = "no" Then
                    searched_Acode = " (challan like '%" & searchText & "%') "
                ElseIf Setting.AskPatient = "Y" And SearchIn = "pt" Then
                    searched_Acode = " (gene1 like '" & searchText & "%') "
                End If
                ' The view is rebuilt from myDt on every key with the current filter and
                ' myOrderBy. DataViewRowState.CurrentRows leaves out rows deleted in the table.
                tmpFp = New DataView(myDt, searched_Acode, myOrderBy, DataViewRowState.CurrentRows)
                If tmpFp.Count > 0 Then
                    DGV.DataSource = tmpFp
                    Label4.Text = "] " & DGV.Rows.Count
                Else
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"
                    MessageForm.Show()
                    lastChar = Len(lblSearch.Text)
                    If lastChar > 0 Then
                        lblSearch.Text = Strings.Left(lblSearch.Text, lastChar - 1)
                    End If
                End If
            End If
        End If

        ' Ctrl+F cycles through any, no, name, then pt when AskPatient is "Y", then salman when
        ' SalManInJob is "Y", then back to any. Each step clears the search text, bolds the
        ' searched column and sorts by it; "any" sorts by nothing.
        If keyAscii = 6 Then
            If SearchIn = "any" Then
                SearchIn = "no"
                lblFind1.Text = "Find No.  :["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                DGV.Sort(DGV.Columns("challan"), System.ComponentModel.ListSortDirection.Ascending)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("gene1").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("salesman").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
            ElseIf SearchIn = "no" Then
                SearchIn = "name"
                lblFind1.Text = "Find Name :["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                DGV.Columns("gene1").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("salesman").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Sort(DGV.Columns("lname"), System.ComponentModel.ListSortDirection.Ascending)
            ElseIf Setting.AskPatient = "Y" And SearchIn = "name" Then
                SearchIn = "pt"
                lblFind1.Text = "Find Pt. :["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("gene1").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                DGV.Columns("salesman").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Sort(DGV.Columns("gene1"), System.ComponentModel.ListSortDirection.Ascending)
            ElseIf Setting.SalManInJob = "Y" And (SearchIn = "name" Or SearchIn = "pt") Then
                SearchIn = "salman"
                lblFind1.Text = "Find S.Man:["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("gene1").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("salesman").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                DGV.Sort(DGV.Columns("salesman"), System.ComponentModel.ListSortDirection.Ascending)
            Else
                SearchIn = "any"
                lblFind1.Text = "Find AnyWh:["
                lblSearch.Text = ""
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("chdate").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("lname").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("gene1").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
                DGV.Columns("salesman").DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular)
            End If
        ElseIf keyAscii = 16 Then
            pbPrint_Click(pbPrint, New System.EventArgs())
        ElseIf keyAscii = 18 Then
            pbReport_Click(pbReport, New System.EventArgs())
        ElseIf keyAscii = 4 Then
            _Delete()
        End If


        ' Only a NUL character is marked handled. Every other key also reaches the grid's own key
        ' processing.
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim keycode As Short = e.KeyCode
        ' Arrow up and down, Page Up, Page Down and Alt (18) skip this block and keep the grid's
        ' normal behaviour. Every other key is handled below and then suppressed by the zero at
        ' the end.
        If keycode = 38 Or keycode = 40 Or keycode = 33 Or keycode = 34 Or keycode = 18 Then
        Else
            If keycode = 27 Then
                ' The current row index is kept in JobInd before closing, but only when rows
                ' exist.
                If DGV.Rows.Count > 0 Then JobInd = DGV.CurrentRow.Index
                Call loadframe()
                Me.Close()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
            End If
            ' In "Tool" mode Enter opens OpticalToolCalcForm as "new"; otherwise the else-if below
            ' opens OpticalDetailForm as "modify". A voucher of 0 means there is nothing to open,
            ' and an account of "S" blocks editing with a message.
            If keycode = 13 AndAlso DGV.CurrentRow IsNot Nothing AndAlso meLoadAs = "Tool" Then
                JobInd = DGV.CurrentRow.Index
                If DGV.Item("voucher", DGV.CurrentRow.Index).Value <> 0 Then
                    If DGV.Item("account", DGV.CurrentRow.Index).Value <> "S" Then
                        ' This form stays disabled while the opened form works. The opened form is
                        ' shown first and then given the row's voucher and challan to load.
                        Me.Enabled = False
                        OpticalToolCalcForm.meLoadAs = "new"
                        OpticalToolCalcForm.MyVoucherNo = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                        OpticalToolCalcForm.meLoadFrom = Me
                        OpticalToolCalcForm.Show()
                        OpticalToolCalcForm.Load_JobDetail(DGV.Item("voucher", DGV.CurrentRow.Index).Value, DGV.Item("challan", DGV.CurrentRow.Index).Value)
                        OpticalToolCalcForm.TxtRItemBlank.Focus()
                    Else
                        If DGV.Item("account", DGV.CurrentRow.Index).Value = "S" Then
                            MsgBox("Any other user Load this entry in bill, You can't modify here")
                        Else
                            MsgBox("This entry converted into " & Get_BillNo_of_ChallanNo(DGV.Item("challan", DGV.CurrentRow.Index).Value) & " , You can't modify here")
                        End If
                    End If
                Else
                    MsgBox("No record found to modify")
                End If
            ElseIf keycode = 13 AndAlso DGV.CurrentRow IsNot Nothing Then
                JobInd = DGV.CurrentRow.Index
                If DGV.Item("voucher", DGV.CurrentRow.Index).Value <> 0 Then
                    If DGV.Item("account", DGV.CurrentRow.Index).Value <> "S" Then
                        Me.Enabled = False
                        OpticalDetailForm.meLoadAs = "modify"
                        OpticalDetailForm.MyVoucherNo = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                        OpticalDetailForm.meLoadFrom = Me
                        OpticalDetailForm.Show()

                        OpticalDetailForm.Load_JobDetail(DGV.Item("voucher", DGV.CurrentRow.Index).Value, DGV.Item("challan", DGV.CurrentRow.Index).Value)
                        OpticalDetailForm.MODIFY_BILL_BUTTONS()
                    Else
                        If DGV.Item("account", DGV.CurrentRow.Index).Value = "S" Then
                            MsgBox("Any other user Load this entry in bill, You can't modify here")
                        Else
                            MsgBox("This entry converted into " & Get_BillNo_of_ChallanNo(DGV.Item("challan", DGV.CurrentRow.Index).Value) & " , You can't modify here")
                        End If
                    End If
                Else
                    MsgBox("No record found to modify")
                End If
            End If
            ' F6 toggles job between "pending" and "all" and refills the grid. The status bar then
            ' names the mode the next F6 will switch to.
            If keycode = System.Windows.Forms.Keys.F6 Then
                If job = "pending" Then
                    job = "all"
                    DGV_Fill()
                    MainMdi.ssCommand.Text = "Enter-Modify,  F5-Refresh,  F6-Pend,  F1-Filter"
                Else
                    job = "pending"
                    DGV_Fill()
                    MainMdi.ssCommand.Text = "Enter-Modify,  F5-Refresh,  F6-All,  F1-Filter"
                End If
            ElseIf keycode = System.Windows.Forms.Keys.F11 Then
                Update_StatusOnline()
            End If

            ' End and Home select the last or first row and move the current cell to its lname
            ' column.
            If keycode = System.Windows.Forms.Keys.End AndAlso DGV.Rows.Count > 0 Then
                DGV.Rows(DGV.Rows.Count - 1).Selected = True
                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
            End If
            If keycode = System.Windows.Forms.Keys.Home AndAlso DGV.Rows.Count > 0 Then
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
            End If

            If keycode = System.Windows.Forms.Keys.F1 Then
                panelLabelSetting.Enabled = False
                panelSearch.Enabled = False
                DGV.Enabled = False
                ' The filter panel is centred on the form, and its Top is raised by
                ' panelModTop.Top. For example, a width of 1000 and a panel width of 400 give Left
                ' 300.
                panelFilters.Left = (Me.Width - panelFilters.Width) / 2
                panelFilters.Top = (Me.Height - panelFilters.Height) / 2 - panelModTop.Top
                panelFilters.Visible = True
                shado("filter")
                txtFilterFor.Focus()
            End If

            ' Zeroing keycode marks every key in this branch handled, so the grid does not also
            ' act on it; for example, Enter does not move down a row.
            keycode = 0
        End If

        ' This is reached only when Alt takes the first, empty branch, because the else branch has
        ' already set keycode to 0.
        If keycode = 18 Then
            btnJobCardView.Focus()
        End If

        If keycode = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub DGV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.DoubleClick
        ' Double-clicking sends Enter so that it takes the same open-for-modify path in
        ' DGV_KeyDown.
        SendKeys.Send("{Enter}")
    End Sub
    ''' <summary>
    ''' Deletion needs a non-empty password equal to Setting.PwdKiler and a Yes (6) to the
    ''' confirmation; anything else returns without change.
    ''' </summary>
    Private Sub _Delete()
        Dim myPass As String
        myPass = InputBox("Type Password", "Be Carefull")
        If myPass.Length > 0 Then
            If myPass = Setting.PwdKiler Then
                reply = MsgBox("Confirm", MsgBoxStyle.YesNo)
                If reply = 6 Then
                    Me.Enabled = False
                    Me.Refresh()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    pleasewaitform.lblMsg1.Text = "Deleting Transaction"
                    pleasewaitform.Refresh()
                    Me.Refresh()
                    Dim cmd As New OleDbCommand
                    Dim myConn As New OleDbConnection
                    myConn.ConnectionString = connectionString
                    myConn.Open()

                    Dim Row As DataGridViewRow
                    ' Only rows that are checked and have account "N" are deleted. Each row's
                    ' voucher is removed from mdis and then from dis, with both commands on the
                    ' one open connection.
                    For Each Row In DGV.Rows
                        If Row.Cells("colCheck").Value = True And Row.Cells("account").Value = "N" Then
                            pleasewaitform.lblMsg2.Text = Row.Cells("challan").Value
                            pleasewaitform.Refresh()
                            Dim cmd9 As New OleDbCommand
                            cmd9.Connection = myConn
                            cmd9.CommandText = "delete from mdis where voucher=? "
                            cmd9.Parameters.AddWithValue("@voucher", Row.Cells("voucher").Value)
                            cmd9.ExecuteNonQuery()
                            Dim cmd15 As New OleDbCommand
                            cmd15.Connection = myConn
                            cmd15.CommandText = "delete from dis where voucher=? "
                            cmd15.Parameters.AddWithValue("@voucher", Row.Cells("voucher").Value)
                            cmd15.ExecuteNonQuery()
                        End If
                    Next
                    myConn.Close()
                    transactionform.Close()
                    pleasewaitform.Close()
                    WaitShadow.Close()
                    ' The grid is refilled from the data source afterwards, because the loop above
                    ' changes only the database and not the grid's rows.
                    DGV_Fill()
                    Me.Enabled = True
                    DGV.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The listed menu and job-card buttons show white on blue while focused; the Leave handler
    ''' below puts back blue on white.
    ''' </summary>
    Private Sub btnModifyAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMenuCancel.Enter, btnMenuLabel.Enter, btnMenuJob.Enter, btnLabelPrint.Enter, btNLabelPriview.Enter, btnLabelCancel.Enter, btnJobCardView.Enter, btnJobCardPrint.Enter, btnJobCardCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnModifyAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMenuCancel.Leave, btnMenuLabel.Leave, btnMenuJob.Leave, btnLabelPrint.Leave, btNLabelPriview.Leave, btnLabelCancel.Leave, btnJobCardView.Leave, btnJobCardPrint.Leave, btnJobCardCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtFormatNameJOB_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobPrint.Enter, txtFormatNameJOB.Enter, txtJobPrintCopies.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' The job-print text boxes return to blue on Linen when they lose focus.
    ''' </summary>
    Private Sub txtFormatNameJOB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobPrint.Leave, txtFormatNameJOB.Leave, txtJobPrintCopies.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape cancels the job-card panel. Enter moves to the next control, Up to the previous one,
    ''' and Page Down jumps to the view button.
    ''' </summary>
    Private Sub txtFormatNameJOB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJobPrint.KeyDown, txtFormatNameJOB.KeyDown, txtJobPrintCopies.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnJobCardCancel_Click(btnJobCardCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Return Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then
            btnJobCardView.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtJobPrint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtJobPrint.KeyPress
        Dim keyAscii As Integer
        keyAscii = Asc(e.KeyChar)
        ' ChangeTextForAll is given the key and the list "SELECTED,ALL" for this box.
        Call ChangeTextForAll(Me, keyAscii, sender, "SELECTED,ALL")
    End Sub
    Private Sub txtFormatNameJOB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormatNameJOB.KeyPress
        Dim keyAscii As Integer
        keyAscii = Asc(e.KeyChar)

        Call ChangeTextForAll(Me, keyAscii, sender, myFormatNameJOB)
        ' Ctrl+F (6) in the format-name box calls Format_Direct_Call after ChangeTextForAll and is
        ' marked handled, so the character is not typed.
        If keyAscii = 6 Then
            Format_Direct_Call()
            e.Handled = True
        End If
    End Sub
    Private Sub btnJobCardPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnJobCardView.KeyDown, btnJobCardPrint.KeyDown, btnJobCardCancel.KeyDown
        ' Escape on any of the three job-card buttons cancels the panel, as it does in the text
        ' boxes.
        If e.KeyCode = Keys.Escape Then
            btnJobCardCancel_Click(btnJobCardCancel, New EventArgs)
        End If
    End Sub
End Class
