''' <summary>
''' Loads the distinct salary template rows into a grid, with every row checked, and lets the user
''' edit each head and formula. Hidden columns keep the values as they were loaded. Pressing Ctrl+S
''' in the grid locks the grid and opens the save panel, and Escape or Quit hands control back to
''' the main window. Saving writes every grid row back, finding each row by its number, its type and
''' the original hidden values, and then always quits, even after an error.
''' </summary>
Public Class SalaryTemplateUpdateForm
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub SalaryTemplateUpdateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 725
        Me.Height = 497

        ' Centres the form in the main area, for example with mainwidth 1025: Left = (1025 - 725)
        ' / 2 = 150.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False

        ' The shadow panel sits 15 pixels right of and below the save panel, so it shows as a drop
        ' shadow.
        panelShadow.Left = panelSave.Left + 15
        panelShadow.Top = panelSave.Top + 15
        panelShadow.Visible = False

        fill_MyDetails()
    End Sub
    Sub fill_MyDetails()
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()

        Dim comm As New OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As New DataTable

        comm.Connection = conn
        ' GROUP BY merges rows that match in all four columns into a single grid row.
        comm.CommandText = "select eno,etype,ehead,eFormula from salTemplate group by eno,etype,ehead,eFormula order by eno"
        da = New OleDb.OleDbDataAdapter(comm)
        dt = New DataTable
        da.Fill(dt)

        conn.Close()
        ' These hidden columns keep the loaded head and formula, so the save can still find the
        ' stored row after the user edits the visible cells.
        DGV_SALARY.Columns.Add("ehead", "ehead")
        DGV_SALARY.Columns.Item("ehead").Visible = False

        DGV_SALARY.Columns.Add("eFormula", "eFormula")
        DGV_SALARY.Columns.Item("eFormula").Visible = False
        If dt.Rows.Count > 0 Then
            For Each DR As DataRow In dt.Rows
                DGV_SALARY.Rows.Add()
                With DGV_SALARY.Rows(DGV_SALARY.Rows.Count - 1)
                    .Cells("colCheck").Value = True
                    .Cells("colSno").Value = DR.Item("eno")
                    .Cells("colType").Value = DR.Item("etype")
                    .Cells("colHead").Value = DR.Item("ehead")
                    ' Appending String.Empty turns a DBNull formula into "", so the cell shows
                    ' blank.
                    .Cells("colFormula").Value = DR.Item("eformula") & String.Empty
                    .Cells("ehead").Value = DR.Item("ehead")
                    .Cells("eFormula").Value = DR.Item("eformula") & String.Empty
                End With
            Next
        End If
        ' Number and type are part of the update's match key, so they cannot be edited.
        DGV_SALARY.Columns.Item("colSno").ReadOnly = True
        DGV_SALARY.Columns.Item("colType").ReadOnly = True

    End Sub

    Private Sub DGV_SALARY_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_SALARY.KeyPress
        Select Case Asc(e.KeyChar)
            ' Character 19 is Ctrl+S and 27 is Escape.
            Case 19
                DGV_SALARY.Enabled = False
                panelShadow.Visible = True
                panelSave.Visible = True
                btnSave.Focus()
            Case 27
                btnQuit_Click(btnQuit, New System.EventArgs)
        End Select
    End Sub
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        ' Closing the top shadow form and then decrementing IndexShadow keeps the shadow-form
        ' stack in step as this form goes away.
        loadframe()
        mainform.Enabled = True
        mainform.Buttons.Button0.Focus()
        mainform.Activate()
        newShadowForm(IndexShadow).Close()
        IndexShadow = IndexShadow - 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' One shared handler highlights whichever of the two buttons has focus.
    ''' </summary>
    Private Sub btnSave_Enter(sender As Object, e As EventArgs) Handles btnSave.Enter, btnQuit.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnSave_Leave(sender As Object, e As EventArgs) Handles btnSave.Leave, btnQuit.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Using conn As New OleDb.OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            Dim comm As New OleDb.OleDbCommand
            For Each DRow As DataGridViewRow In DGV_SALARY.Rows
                comm = New OleDb.OleDbCommand
                comm.Connection = conn
                ' OleDb binds ? placeholders by position, so the @a to @g names are ignored and
                ' the order of AddWithValue must match. The last clause matches a stored null
                ' formula, which was loaded as "".
                comm.CommandText = "update salTemplate set eHead=?,eFormula=? where eno=? and etype=? and eHead=? and (eFormula=? or (eFormula is null and ?='')) "
                comm.Parameters.AddWithValue("@a", DRow.Cells("colHead").Value)
                comm.Parameters.AddWithValue("@b", DRow.Cells("colFormula").Value & String.Empty)
                comm.Parameters.AddWithValue("@c", DRow.Cells("colSno").Value)
                comm.Parameters.AddWithValue("@d", DRow.Cells("colType").Value)
                comm.Parameters.AddWithValue("@e", DRow.Cells("ehead").Value)
                comm.Parameters.AddWithValue("@f", DRow.Cells("eFormula").Value)
                comm.Parameters.AddWithValue("@g", DRow.Cells("eFormula").Value)
                comm.ExecuteNonQuery()
            Next
            conn.Close()
            End Using
        Catch ex As Exception
            ' There is no transaction, so rows updated before a failure stay updated.
            MessageBox.Show("Please enter proper Value", "Value  Required", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs whether or not the save succeeded.
        btnQuit_Click(btnQuit, New EventArgs)
    End Sub
End Class
