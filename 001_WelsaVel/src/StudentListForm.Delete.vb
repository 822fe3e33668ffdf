' Handles the student delete confirmation panel. Yes removes the selected student's rows from
' three tables by sid, marks the data as changed, then closes the panel and reloads the list. No
' and Escape only close the panel and return focus to the grid.
Imports System.Data.OleDb
Partial Class StudentListForm
    ''' <summary>Yes on the delete panel: the student's row, courses and ledger go; the list is read again.</summary>
    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        ' For any other task, or when no row is selected, Yes just closes the panel.
        If myDelTask = "student" AndAlso DGV.CurrentRow IsNot Nothing Then
            ' Appending "" turns a DBNull sid into an empty string.
            Dim sid As String = DGV.Item("sid", DGV.CurrentRow.Index).Value & ""
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                ' OleDb binds "?" parameters by position, so each single-parameter query gets the
                ' same sid whatever the parameter is named.
                For Each sql As String In {"delete from students where sid=?", "delete from courses where sid=?", "delete from ledgername where id=?"}
                    Dim cmd As New OleDbCommand(sql, cn)
                    cmd.Parameters.AddWithValue("@sid", sid)
                    cmd.ExecuteNonQuery()
                Next
            End Using
            anychangeindata = "yes"
        End If
        ' Reusing the No handler clears myDelTask and re-enables the grid and footer before the
        ' list is reloaded.
        btnDeleteNo_Click(sender, e)
        Load_Students()
    End Sub

    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click
        myDelTask = ""
        panelDelete.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        panelFooter.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnDelete_KeyDown(sender As Object, e As KeyEventArgs) Handles btnDeleteYes.KeyDown, btnDeleteNo.KeyDown
        If e.KeyCode = Keys.Escape Then btnDeleteNo_Click(sender, e)
    End Sub

    Private Sub btnDelete_Enter(sender As Object, e As EventArgs) Handles btnDeleteYes.Enter, btnDeleteNo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnDelete_Leave(sender As Object, e As EventArgs) Handles btnDeleteYes.Leave, btnDeleteNo.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
End Class
