''' <summary>
''' SetUps > Formats > DEFAULT SETUPS: the DEFAULT rows of mdoc (one per document kind; field is
''' the kind, misc2 the format type, frmname the format used when none is asked). txtSearch filters
''' the kinds; Enter lists the formats of the row's type and Enter there makes the chosen one the
''' default. Esc returns to the main window.
''' </summary>
Public Class DefaultFormatNameForm
    Private dtDefault As DataTable

    Private Sub DefaultFormatNameForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Defaults()
    End Sub

    Private Sub Load_Defaults()
        dtDefault = New DataTable
        Using cn As New OleDb.OleDbConnection(connectionString)
            Dim da As New OleDb.OleDbDataAdapter("select sno,field,frmname,misc2 from mdoc where frmtype='DEFAULT' order by sno", cn)
            da.Fill(dtDefault)
        End Using
        DGV.DataSource = dtDefault
        DGV.Columns("sno").HeaderText = "No." : DGV.Columns("sno").Width = 50
        DGV.Columns("field").HeaderText = "Document" : DGV.Columns("field").Width = 330
        DGV.Columns("frmname").HeaderText = "Default Format" : DGV.Columns("frmname").Width = 330
        DGV.Columns("misc2").Visible = False
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        If dtDefault Is Nothing Then Exit Sub
        ' The escapes make the typed text match literally in the RowFilter LIKE pattern. Quotes
        ' are doubled, and [, % and * are bracketed, with [ replaced first so later brackets are
        ' not escaped again; "50%" becomes field like '%50[%]%'.
        dtDefault.DefaultView.RowFilter = "field like '%" & txtSearch.Text.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]") & "%'"
    End Sub

    ''' <summary>
    ''' Enter or Down moves focus into the grid, and SuppressKeyPress keeps the text box from also
    ''' handling that key.
    ''' </summary>
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            e.SuppressKeyPress = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Close_Form()
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close_Form()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            Dim dt As New DataTable
            Using cn As New OleDb.OleDbConnection(connectionString)
                ' This lists each format name whose frmtype equals the current row's hidden misc2
                ' value. Appending "" turns a null misc2 into an empty string, which finds nothing
                ' and ends at the message below.
                Dim da As New OleDb.OleDbDataAdapter("select distinct frmname from mdoc where frmtype=? order by frmname", cn)
                da.SelectCommand.Parameters.AddWithValue("@frmtype", DGV.CurrentRow.Cells("misc2").Value & "")
                da.Fill(dt)
            End Using
            ' With no match, DGVNames stays as it was and focus remains on DGV.
            If dt.Rows.Count = 0 Then
                MsgBox("No format of type " & DGV.CurrentRow.Cells("misc2").Value & " found", vbCritical)
                Exit Sub
            End If
            DGVNames.DataSource = dt
            DGVNames.Columns("frmname").HeaderText = DGV.CurrentRow.Cells("misc2").Value & ""
            DGVNames.Columns("frmname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGVNames.Visible = True
            DGVNames.BringToFront()
            DGVNames.Focus()
        End If
    End Sub

    Private Sub DGVNames_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVNames.KeyDown
        If e.KeyCode = Keys.Escape Then
            DGVNames.Visible = False
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGVNames.CurrentRow IsNot Nothing Then
            e.Handled = True
            Dim name As String = DGVNames.CurrentRow.Cells("frmname").Value & ""
            Using cn As New OleDb.OleDbConnection(connectionString)
                cn.Open()
                ' OleDb parameters are positional, so they must be added in the order of the ?
                ' marks: frmname first, then sno. The frmtype test limits the update to the
                ' DEFAULT row.
                Dim cmd As New OleDb.OleDbCommand("update mdoc set frmname=? where frmtype='DEFAULT' and sno=?", cn)
                cmd.Parameters.AddWithValue("@frmname", name)
                cmd.Parameters.AddWithValue("@sno", DGV.CurrentRow.Cells("sno").Value)
                cmd.ExecuteNonQuery()
            End Using
            ' Setting the bound row lets the grid show the new default without refilling
            ' dtDefault.
            CType(DGV.CurrentRow.DataBoundItem, DataRowView)("frmname") = name
            DataTable_MDOC()
            DGVNames.Visible = False
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Esc in txtSearch and in DGV both end here. The form closes before the main window is enabled
    ''' again and its first button focused.
    ''' </summary>
    Private Sub Close_Form()
        Me.Close()
        loadframe()
        mainform.Enabled = True : mainform.Buttons.Button0.Focus()
    End Sub
End Class
